' Builds and solves a least-cost linear program that sets the dry-matter amount of each selected
' feed in a mix, then writes those amounts back into a copy of the mix. Optimize drives a run:
' Initialize_Mix_Feed_Constraint_Values and GetSelectedMixFeeds pick the feeds and their bounds,
' Get_Opt_Mix asks Get_Mix_Nutrient_Constraint_Rows for one row per optimised output, and
' Optimize_Mix hands the model to lp_solve and returns the DM amounts through ByRef lists. Every
' constraint row is softened by a pair of heavily penalised slack columns, so targets that cannot
' all be met still give a solution, and the violated rows are reported by name. The status text
' travels back through Result and the return values, and optMix receives a mix only after a solve
' that returns the success string.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Works on the mix copy made in the constructor and exposes its outcome through the public Result
''' and optMix fields.
''' </summary>
Public Class clsMixOptimizer_DM
#Region "Class Variables"
	''' <summary>
	''' Built from the caller's mix in the constructor; Optimize passes it to every step of the run,
	''' so its feeds, stored constraints and outputs define the model.
	''' </summary>
	Private Mix As clsComposite
	''' <summary>
	''' Turned into the total DM bounds by SetUp through RetrieveWeight.
	''' </summary>
	Private BatchSize As Single
	''' <summary>
	''' Filled by SetUp with the visible, optimised outputs other than Price, from Get_MixOpt_NCs.
	''' </summary>
	Private MixOpt_NCs As List(Of MixOpt_NC)
	''' <summary>
	''' Filled by SetUp with one entry per mix feed from Get_MixOpt_FCs, costed from working price
	''' and DM.
	''' </summary>
	Private MixOpt_FCs As List(Of MixOpt_FC)
	''' <summary>
	''' Lower bound of the total DM row and the scale for every percentage bound in the nutrient
	''' rows.
	''' </summary>
	Private Min_DMamt As Single
	''' <summary>
	''' Upper bound of the total DM row and the scale for every upper percentage bound.
	''' </summary>
	Private Max_DMamt As Single
	''' <summary>
	''' Status text from the latest Optimize_Mix call made through Get_Opt_Mix: the success string,
	''' a solver status name, an infeasibility list or a setup message.
	''' </summary>
	Public Result As String
	''' <summary>
	''' Holds a copy of the optimised mix; it is assigned only when Get_Opt_Mix returns a mix.
	''' </summary>
	Public optMix As clsComposite
#End Region
#Region "New Constructors"
	''' <summary>
	''' Stores a new clsComposite built from the caller's mix and runs SetUp at once, so the DM
	''' bounds and constraint lists are ready before Optimize is called.
	''' </summary>
	Public Sub New(ByVal Mix As clsComposite, ByVal BatchSize As Single)

		Me.Mix = New clsComposite(Mix)
		Me.BatchSize = BatchSize

		Call SetUp()

	End Sub
#End Region
#Region "Setup Object"
	''' <summary>
	''' Recomputes both constraint lists and both DM bounds from the stored mix and batch size each
	''' time it runs.
	''' </summary>
	Public Sub SetUp()

		MixOpt_NCs = Get_MixOpt_NCs(Mix)
		MixOpt_FCs = Get_MixOpt_FCs(Mix)
		' Min and max both receive RetrieveWeight of the same batch size; when the two results are
		' equal, the total DM row in the model becomes an equality and fixes the summed DM amount.
		Min_DMamt = RetrieveWeight(Me.BatchSize)
		Max_DMamt = RetrieveWeight(Me.BatchSize)

	End Sub
#End Region
#Region "Optimize Mix"
	''' <summary>
	''' Runs one optimisation on the stored mix and returns one of two summary strings; the detailed
	''' status is left in Result.
	''' </summary>
	Public Function Optimize() As String

		Dim FCs As New List(Of linMixFC)
		Dim SelFds As New ArrayList
		Dim FeedIDs As New List(Of String)

		' Costs, Mins and Maxs stay empty unless FCs has entries, so all four lists keep the same
		' length either way.
		Dim Costs As New List(Of Single)
		Dim Mins As New List(Of Single)
		Dim Maxs As New List(Of Single)

		' Fills FCs with one entry per mix feed in mix order, defaulting any feed with no stored
		' constraint to selected with bounds 0 to 100; the FeedIDs filled here lists every feed
		' and is replaced below when FCs is not empty.
		Call Initialize_Mix_Feed_Constraint_Values(Mix, FeedIDs, FCs)

		' SelFds gets the feed objects of the selected entries in FCs order, which is the column
		' order the nutrient rows use for their coefficients.
		SelFds = GetSelectedMixFeeds(Mix, FCs)

		Dim optMix As clsComposite

		' Rebuilds the four parallel lists from selected entries only, so index k in FeedIDs,
		' Costs, Mins and Maxs refers to the same feed as SelFds(k). Example: feeds A, B, C with B
		' unselected give FeedIDs A, C.
		If FCs.Count > 0 Then
			FeedIDs = New List(Of String)
			Costs = New List(Of Single)
			Mins = New List(Of Single)
			Maxs = New List(Of Single)

			' Unselected feeds are skipped here, so their cost and bounds never reach the model.
			For j As Integer = 0 To FCs.Count - 1
				If FCs(j).Selected Then
					FeedIDs.Add(FCs(j).FeedID)
					Costs.Add(CSng(FCs(j).Cost))
					Mins.Add(CSng(FCs(j).Min))
					Maxs.Add(CSng(FCs(j).Max))
				End If
			Next j
		End If

		' With no selected feeds the lists are empty, Optimize_Mix returns its no-feeds message
		' and Get_Opt_Mix returns Nothing.
		optMix = Get_Opt_Mix(FeedIDs, Costs, Mins, Maxs, Mix, SelFds, Min_DMamt, Max_DMamt)

		If Not IsNothing(optMix) Then

			Me.optMix = New clsComposite(optMix)

		End If

		' Only these two strings are returned; a solver status or the list of violated rows must
		' be read from Result.
		If Not IsNothing(Me.optMix) Then
			Optimize = "OPTIMAL SOLUTION FOUND"
		Else
			Optimize = "NO SOLUTION FOUND"
		End If

	End Function
#End Region
#Region "Determine Optimal Mix"
	''' <summary>
	''' Solves for the listed feeds and, on success, returns a copy of the mix whose feeds carry the
	''' solved DM amounts, with zero for each mix feed left out of FeedIDs; any other outcome
	''' returns Nothing with the reason in Result. FeedIDs, Costs, Feed_LBs and Feed_UBs must be
	''' parallel and in SelFds order.
	''' </summary>
	Public Function Get_Opt_Mix(ByVal FeedIDs As List(Of String), ByVal Costs As List(Of Single), _
	ByVal Feed_LBs As List(Of Single), ByVal Feed_UBs As List(Of Single), ByVal Mix As clsComposite, _
	ByVal SelFds As ArrayList, ByVal MinDMamt As Single, ByVal MaxDMamt As Single) As clsComposite

		' Row 0 is the total DM row; each later row belongs to one visible, optimised output.
		Dim NCs As List(Of MixNutrientConstraint) = Get_Mix_Nutrient_Constraint_Rows(Mix, SelFds, MinDMamt, MaxDMamt)

		' Filled by Optimize_Mix through ByRef; only DMamts is read below.
		Dim DMamts As New List(Of Single)
		Dim NCsFromVals As New List(Of Single)
		Dim NCsTillVals As New List(Of Single)
		Dim FCsFromVals As New List(Of Single)
		Dim FCsTillVals As New List(Of Single)
		Dim Duals As New List(Of Single)
		Dim DualsFrom As New List(Of Single)
		Dim DualsTill As New List(Of Single)

		Result = Optimize_Mix(FeedIDs, Costs, Feed_LBs, Feed_UBs, NCs, DMamts, NCsFromVals, NCsTillVals, _
		FCsFromVals, FCsTillVals, Duals, DualsFrom, DualsTill)
		' Exact string comparison: the infeasibility list and every lp_solve status other than the
		' success text count as failure.
		Dim B As Boolean = (Result = "OPTIMAL SOLUTION FOUND")

		Dim resultMix As clsComposite

		If B Then

			' When every mix feed was selected, DMamts already lines up one-to-one with FeedIDs
			' and goes straight to the adjustment.
			If FeedIDs.Count = Mix.Feeds.Count Then

				resultMix = New clsComposite(Mix)
				resultMix.Adjust_Mix_With_DM_Amounts(FeedIDs, DMamts)

			Else

				' newFeedIDs and newDMamts are built in mix order with one entry per mix feed.
				Dim FeedID As String
				Dim newFeedIDs As New List(Of String)
				Dim newDMamts As New List(Of Single)

				' A mix with no feeds leaves resultMix as Nothing.
				If Mix.Feeds.Count > 0 Then

					For i As Integer = 0 To Mix.Feeds.Count - 1
						If TypeOf Mix.Feeds(i) Is clsFeed Then
							' The ID is read from a new clsFeed or clsComposite built from the mix
							' entry; any entry that is not a clsFeed is cast as a composite.
							FeedID = New clsFeed(CType(Mix.Feeds(i), clsFeed)).ID
						Else
							FeedID = New clsComposite(CType(Mix.Feeds(i), clsComposite)).ID
						End If
						' Selected feeds take their solved amount at the first matching ID;
						' unselected ones get 0. Example: mix A, B, C with A and C solved at 5 and
						' 3 yields amounts 5, 0, 3 in mix order.
						If FeedIDs.Contains(FeedID) Then
							Dim index As Integer = -1
							For j As Integer = 0 To FeedIDs.Count - 1
								If FeedIDs(j) = FeedID Then
									index = j
									Exit For
								End If
							Next j
							' Contains has already succeeded, so the search finds an index here.
							If index >= 0 Then
								newFeedIDs.Add(FeedIDs(index))
								newDMamts.Add(DMamts(index))
							End If
						Else
							newFeedIDs.Add(FeedID)
							newDMamts.Add(0)
						End If

					Next i


					' The adjustment receives an ID and an amount for every mix feed, so the
					' returned mix covers the whole mix.
					resultMix = New clsComposite(Mix)
					resultMix.Adjust_Mix_With_DM_Amounts(newFeedIDs, newDMamts)

				End If

			End If

		Else
			resultMix = Nothing
		End If

		Get_Opt_Mix = resultMix

	End Function
#End Region
#Region "Determine Selected Mix Feeds"
	''' <summary>
	''' Maps each selected constraint to the first mix feed or composite with the same ID, keeping
	''' FCs order; a selected ID with no match adds nothing, and entries of other types are passed
	''' over.
	''' </summary>
	Public Function GetSelectedMixFeeds(ByVal Comp As clsComposite, ByVal FCs As List(Of linMixFC)) As ArrayList

		Dim localMFC As linMixFC
		Dim localFeed As clsFeed
		Dim localComposite As clsComposite

		' Starts empty and stays empty when FCs is empty or nothing is selected.
		GetSelectedMixFeeds = New ArrayList

		If FCs.Count > 0 Then
			For j As Integer = 0 To FCs.Count - 1
				localMFC = FCs(j)
				If localMFC.Selected Then
					For i As Integer = 0 To Comp.Feeds.Count - 1
						If TypeOf Comp.Feeds(i) Is clsFeed Then
							localFeed = CType(Comp.Feeds(i), clsFeed)
							' Continue For moves on to the next mix entry; Exit For after an add
							' stops the scan at the first match, so each selected entry adds at
							' most one feed.
							If localFeed.ID <> localMFC.FeedID Then Continue For
							GetSelectedMixFeeds.Add(localFeed)
							Exit For
						ElseIf TypeOf Comp.Feeds(i) Is clsComposite Then
							localComposite = CType(Comp.Feeds(i), clsComposite)
							If localComposite.ID = localMFC.FeedID Then
								GetSelectedMixFeeds.Add(localComposite)
								Exit For
							End If
						End If
					Next
				End If
			Next
		End If

	End Function
#End Region
#Region "Set up nutrient constraint rows"
	''' <summary>
	''' Produces one linMixFC per mix feed, in mix order, pairing each feed's stored optimisation
	''' constraint with its cost from Comp.Cost; FeedIDs lists every feed, selected or not. Both
	''' ByRef lists are replaced, so the caller's earlier contents are dropped.
	''' </summary>
	Public Sub Initialize_Mix_Feed_Constraint_Values(ByVal Comp As clsComposite, _
	ByRef FeedIDs As List(Of String), ByRef FCs As List(Of linMixFC))

		Dim FeedID As String

		FeedIDs = New List(Of String)
		FCs = New List(Of linMixFC)

		If Comp.Feeds.Count > 0 Then

			For i As Integer = 0 To Comp.Feeds.Count - 1

				FeedID = Comp.FeedID(i)

				FeedIDs.Add(FeedID)

				' Looks up the stored optimisation constraint by feed ID.
				Dim mFC As MixFeedConstraint = Comp.OptFCs(FeedID)

				' A blank FeedID marks a feed with no stored constraint; it is treated as selected
				' with bounds 0 to 100 so it still enters the model.
				If Trim(mFC.FeedID) = "" Then
					mFC.FeedID = FeedID
					mFC.Selected = True
					mFC.MinVal = 0
					mFC.MaxVal = 100
				End If

				' Uses mFC.FeedID, which is not blank after the defaulting above.
				FCs.Add(New_linMixFC(mFC.FeedID, mFC.Selected, Comp.Cost(i), mFC.MinVal, mFC.MaxVal))

			Next i
		End If

	End Sub
#End Region
#Region "Get Mix Nutient Constraint Row"
	''' <summary>
	''' Returns the total DM row first, then one row per output that is both Visible and InOpt, in
	''' MixOutputs order; Price is not skipped here, unlike Get_MixOpt_NCs.
	''' </summary>
	Public Function Get_Mix_Nutrient_Constraint_Rows(ByVal Comp As clsComposite, ByVal SelFds As ArrayList, _
	ByVal Min_DMamt As Single, ByVal Max_DMamt As Single) As List(Of MixNutrientConstraint)

		'Construct Mix Nutrient Constraint Rows
		Get_Mix_Nutrient_Constraint_Rows = New List(Of MixNutrientConstraint)

		' A coefficient of 1 for every selected feed makes this row the sum of the feed DM
		' amounts, bounded by Min_DMamt and Max_DMamt; with 1000 for both, the amounts must total
		' 1000.
		Dim MNC As MixNutrientConstraint = New MixNutrientConstraint("Total DM Amount")
		If SelFds.Count > 0 Then
			For i As Integer = 0 To SelFds.Count - 1
				MNC.Coefs.Add(1)
			Next i
		End If
		MNC.RHS_LB = Min_DMamt
		MNC.RHS_UB = Max_DMamt

		Get_Mix_Nutrient_Constraint_Rows.Add(MNC)

		If Comp.MixOutputs.Count > 0 Then

			For i As Integer = 0 To Comp.MixOutputs.Count - 1
				Dim mO As MixOutput = Comp.MixOutputs(i)
				' AndAlso skips the InOpt read for outputs that are not visible.
				If mO.Visible AndAlso mO.InOpt Then
					MNC = Get_Mix_Nutrient_Constraint_Row(Comp, mO, SelFds, _
															Min_DMamt, Max_DMamt)
					Get_Mix_Nutrient_Constraint_Rows.Add(MNC)
				End If
			Next i

		End If

	End Function
	''' <summary>
	''' Builds an lp_solve model whose first columns are the feed DM amounts, followed by two slack
	''' columns per constraint row, minimises feed cost plus a heavy slack penalty and returns a
	''' status string. After an early failure the ByRef lists are left as passed in; when slack is
	''' used they already hold the full results, slack columns included.
	''' </summary>
	Public Function Optimize_Mix(ByVal FeedIDs As List(Of String), ByVal Costs As List(Of Single), _
	ByVal Feed_LBs As List(Of Single), ByVal Feed_UBs As List(Of Single), ByVal NCs As List(Of MixNutrientConstraint), _
	ByRef DMamts As List(Of Single), ByRef ObjFrom As List(Of Single), ByRef ObjTill As List(Of Single), _
	ByRef ObjFromVal As List(Of Single), ByRef ObjTillVal As List(Of Single), _
	ByRef Duals As List(Of Single), ByRef DualsFrom As List(Of Single), ByRef DualsTill As List(Of Single)) As String

		Dim NutNames As New List(Of String)
		' StartFeds and EndFeds stay -1 until the columns are named below.
		Dim StartFeds As Integer = -1
		Dim EndFeds As Integer = -1

		' An empty feed list ends here before lp_solve is touched.
		If FeedIDs.Count = 0 Then

			Optimize_Mix = RM.GetString("No Feeds To Optimize")

		Else

			' The four feed lists must have equal lengths, since each index becomes one column
			' with its cost and bounds.
			If Not (FeedIDs.Count = Costs.Count And Costs.Count = Feed_LBs.Count _
			And Feed_LBs.Count = Feed_UBs.Count) Then
				Optimize_Mix = "No Go."
			Else

				Dim lp As Integer, ret As lpsolve55.lpsolve_return
				' One column per feed plus two slack columns per row. Example: 4 feeds and 3 rows
				' give 10 columns.
				Dim NumBSVars As Integer = Costs.Count + NCs.Count * 2
				Dim i As Integer, j As Integer

				' Initialises the lp_solve wrapper before any other lpsolve55 call.
				lpsolve55.Init(".")

				' Starts with no rows and all columns; constraints are added later in row mode. A
				' handle of 0 means the model could not be created.
				lp = lpsolve55.make_lp(0, NumBSVars)
				If lp = 0 Then
					Optimize_Mix = "Can't construct a new model"
				Else

					' ret has not been assigned yet and holds its default of zero, so this block
					' always runs.
					If ret = 0 Then
						i = 0
						Dim name As String = ""

						' Columns are 1-based in lp_solve, so i runs from 1 to the feed count
						' while the feed names are set.
						For j = 0 To FeedIDs.Count - 1
							i = i + 1
							lpsolve55.set_col_name(lp, i, GetFeedName(FeedIDs(j)))
						Next

						' StartFeds equals the feed count; as a 0-based list index it points at
						' the first slack column in the result lists.
						StartFeds = i
						' Each row gets two same-named slack columns, the first for a shortfall
						' below RHS_LB and the second for an excess above RHS_UB; NutNames gets
						' the name twice to match.
						For j = 0 To NCs.Count - 1
							i = i + 1
							name = NCs(j).Name
							NutNames.Add(name)
							lpsolve55.set_col_name(lp, i, name)
							i = i + 1
							name = NCs(j).Name
							NutNames.Add(name)
							lpsolve55.set_col_name(lp, i, name)

						Next j
						' EndFeds is the 0-based index of the last slack column, NumBSVars - 1.
						EndFeds = i - 1

						' Work arrays sized to the column count and reused for each constraint row
						' and then for the objective.
						Dim colNo(NumBSVars - 1) As Integer
						Dim coefs(NumBSVars - 1) As Double
						Dim rowNo(NumBSVars - 1) As Integer
						Dim rcoefs(NumBSVars - 1) As Double
						Dim ObjFrom_Vals(NumBSVars - 1) As Double
						Dim ObjTill_Vals(NumBSVars - 1) As Double
						Dim ObjFromVals(NumBSVars - 1) As Double
						Dim ObjTillVals(NumBSVars - 1) As Double

						' Right-hand-side sensitivity arrays hold one entry per row and per
						' column: two rows per constraint plus every column.
						Dim NumDuals As Integer = NumBSVars + NCs.Count * 2
						Dim DualVals(NumDuals - 1) As Double
						Dim DualsFromVals(NumDuals - 1) As Double
						Dim DualsTillVals(NumDuals - 1) As Double

						' Row mode lets constraints be added one after another; it is switched off
						' before the objective is set.
						lpsolve55.set_add_rowmode(lp, True)

						' Only positive lower bounds are set, as lp_solve columns already start
						' with a lower bound of 0.
						For j = 0 To Feed_LBs.Count - 1
							If Feed_LBs(j) > 0 Then
								lpsolve55.set_lowbo(lp, j + 1, Feed_LBs(j))
							End If
						Next j

						' Every feed column gets an upper bound, including the default 100 for
						' feeds with no stored constraint.
						For j = 0 To Feed_UBs.Count - 1
							lpsolve55.set_upbo(lp, j + 1, Feed_UBs(j))
						Next j

						If NCs.Count > 0 Then

							' Each constraint becomes two lp_solve rows sharing the feed
							' coefficients: sum + shortfall slack >= RHS_LB, and sum - excess
							' slack <= RHS_UB.
							For j = 0 To NCs.Count - 1

								i = 0
								' Feed coefficients fill positions 0 onward; the slack positions
								' line up with the slack columns only while Coefs.Count equals the
								' number of feed columns, which holds when every selected ID
								' matched a feed.
								For ii As Integer = 0 To NCs(j).Coefs.Count - 1
									colNo(i) = ii + 1
									coefs(i) = NCs(j).Coefs(ii)
									rowNo(i) = ii + 1
									rcoefs(i) = NCs(j).Coefs(ii)
									i = i + 1
								Next ii

								' Writes every slack column for every row, zero except for this
								' row's pair; afterwards i equals NumBSVars and is passed as the
								' entry count.
								For ii As Integer = 0 To NCs.Count - 1
									colNo(i) = i + 1
									rowNo(i) = i + 1
									' The shortfall slack has +1 in the >= row and 0 in the <=
									' row.
									If ii = j Then
										coefs(i) = 1
										rcoefs(i) = 0
									Else
										coefs(i) = 0
										rcoefs(i) = 0
									End If
									i = i + 1
									colNo(i) = i + 1
									rowNo(i) = i + 1
									' The excess slack has -1 in the <= row and 0 in the >= row.
									' Example: a CP row needing 160 to 180 where the feeds reach
									' only 150 solves with shortfall 10 and excess 0.
									If ii = j Then
										coefs(i) = 0
										rcoefs(i) = -1
									Else
										coefs(i) = 0
										rcoefs(i) = 0
									End If
									i = i + 1
								Next ii
								' coefs with colNo forms the >= row and rcoefs with rowNo the <=
								' row; rowNo holds the same column numbers as colNo.
								Call lpsolve55.add_constraintex(lp, i, coefs, colNo, lpsolve55.lpsolve_constr_types.GE, NCs(j).RHS_LB)
								Call lpsolve55.add_constraintex(lp, i, rcoefs, rowNo, lpsolve55.lpsolve_constr_types.LE, NCs(j).RHS_UB)
							Next j

						End If

						lpsolve55.set_add_rowmode(lp, False)

						' Objective: each feed column costs its Cost per unit; restarting i at 0
						' overwrites the constraint arrays.
						i = 0
						For j = 0 To Costs.Count - 1
							colNo(i) = j + 1
							coefs(i) = Costs(j)
							i = i + 1
						Next j

						' Every slack unit costs 100000, so while feed costs stay well below that
						' the solver uses slack only when the rows cannot otherwise be met.
						' Example: a shortfall of 10 adds 1,000,000 to the objective.
						For j = 0 To NCs.Count - 1
							colNo(i) = i + 1
							coefs(i) = 100000
							i = i + 1

							colNo(i) = i + 1
							coefs(i) = 100000
							i = i + 1

						Next j

						' set_obj_fnex returns False when the objective cannot be set; the model
						' is freed before the status is returned.
						If Not lpsolve55.set_obj_fnex(lp, i, coefs, colNo) Then
							Optimize_Mix = "Model is degenerative"
							Call lpsolve55.delete_lp(lp)
						Else

							' Minimises total cost; lp_solve text output goes to files beside the
							' application.
							lpsolve55.set_minim(lp)
							lpsolve55.set_outputfile(lp, My.Application.Info.DirectoryPath & "\MixOptResults.txt")

							' Now let lp_solve calculate a solution
							ret = lpsolve55.solve(lp)

							' print_lp writes the model to MixOptResults.txt, then the output is
							' switched so print_duals writes to the second file.
							lpsolve55.print_lp(lp)

							lpsolve55.set_outputfile(lp, My.Application.Info.DirectoryPath & "\MixOptResults_duals.txt")
							lpsolve55.print_duals(lp)

							' Five non-optimal statuses are returned by name after freeing the
							' model; 0 and any status not listed continue to the result reading
							' below.
							If ret > 0 Then
								Select Case ret
									Case lpsolve55.lpsolve_return.SUBOPTIMAL
										Optimize_Mix = "SUBOPTIMAL"
										Call lpsolve55.delete_lp(lp)
										Exit Function
									Case lpsolve55.lpsolve_return.INFEASIBLE
										Optimize_Mix = "INFEASIBLE"
										Call lpsolve55.delete_lp(lp)
										Exit Function
									Case lpsolve55.lpsolve_return.UNBOUNDED
										Optimize_Mix = "UNBOUNDED"
										Call lpsolve55.delete_lp(lp)
										Exit Function
									Case lpsolve55.lpsolve_return.DEGENERATE
										Optimize_Mix = "DEGENERATE"
										Call lpsolve55.delete_lp(lp)
										Exit Function
									Case lpsolve55.lpsolve_return.NUMFAILURE
										Optimize_Mix = "NUMFAILURE"
										Call lpsolve55.delete_lp(lp)
										Exit Function
								End Select
							End If

							' The ByRef lists are replaced with new ones so results never append
							' to the caller's contents.
							DMamts = New List(Of Single)
							ObjFrom = New List(Of Single)
							ObjTill = New List(Of Single)
							ObjFromVal = New List(Of Single)
							ObjTillVal = New List(Of Single)
							Duals = New List(Of Single)
							DualsFrom = New List(Of Single)
							DualsTill = New List(Of Single)

							' get_variables reuses coefs, which now receives one value per column:
							' feed amounts, then slack amounts.
							Call lpsolve55.get_variables(lp, coefs)
							Call lpsolve55.get_sensitivity_objex(lp, ObjFromVals, ObjTillVals, ObjFrom_Vals, ObjTill_Vals)
							Call lpsolve55.get_sensitivity_rhs(lp, DualVals, DualsFromVals, DualsTillVals)


							' All NumBSVars values are copied, slacks included; the slacks are
							' removed from DMamts only on success.
							For j = 1 To NumBSVars
								DMamts.Add(CSng(coefs(j - 1)))
								ObjFrom.Add(CSng(ObjFromVals(j - 1)))
								ObjTill.Add(CSng(ObjTillVals(j - 1)))
								ObjFromVal.Add(CSng(ObjFrom_Vals(j - 1)))
								ObjTillVal.Add(CSng(ObjTill_Vals(j - 1)))
							Next

							' Dual values and their ranges are copied for every row and column.
							For j = 0 To DualVals.Length - 1
								Duals.Add(CSng(DualVals(j)))
								DualsFrom.Add(CSng(DualsFromVals(j)))
								DualsTill.Add(CSng(DualsTillVals(j)))
							Next

							' The message starts from a fixed heading and gains one line per
							' positive slack.
							Dim infeasIndicator As Integer = 0
							Dim infeasMsg As String = RM.GetString("LO_InfeasibleMsg") & " " & vbCrLf

							' A positive slack means its row could not be met. Example: 3 feeds
							' and 2 rows give StartFeds 3 and EndFeds 6, and a positive value at 5
							' is the shortfall of the second row, so NutNames(2) is listed.
							For j = StartFeds To EndFeds
								If DMamts(j) > 0 Then
									infeasMsg = infeasMsg & vbCrLf & NutNames(j - StartFeds)
									infeasIndicator = infeasIndicator + 1
								End If
							Next

							If infeasIndicator > 0 Then

								' The list replaces the success text, so Get_Opt_Mix treats the
								' run as failed and Result carries the names.
								Optimize_Mix = infeasMsg
								Call lpsolve55.delete_lp(lp)

							Else

								' Drops the 2 × NCs.Count slack entries starting at StartFeds,
								' leaving one DM amount per feed in FeedIDs order.
								DMamts.RemoveRange(StartFeds, NCs.Count * 2)

								coefs = Nothing
								colNo = Nothing
								ObjFromVals = Nothing
								ObjTillVals = Nothing
								ObjFrom_Vals = Nothing
								ObjTill_Vals = Nothing
								DualVals = Nothing
								DualsFromVals = Nothing
								DualsTillVals = Nothing

								' An exception while freeing the model is ignored, so the success
								' text is still returned.
								Try
									Call lpsolve55.delete_lp(lp)
								Catch ex As Exception

								End Try

								Optimize_Mix = "OPTIMAL SOLUTION FOUND"

							End If

						End If

					End If

				End If

			End If

		End If

	End Function

	''' <summary>
	''' Builds one MixOpt_FC per mix feed from its stored constraint, without the blank-constraint
	''' defaults applied in Initialize_Mix_Feed_Constraint_Values.
	''' </summary>
	Public Function Get_MixOpt_FCs(ByVal Mix As clsComposite) As List(Of MixOpt_FC)

		Dim FID As String

		Dim FCs As New List(Of MixOpt_FC)

		If Mix.Feeds.Count > 0 Then

			For i As Integer = 0 To Mix.Feeds.Count - 1

				FID = Mix.FeedID(i)

				Dim mFC As MixFeedConstraint = Mix.OptFCs(FID)

				Dim aFC As New MixOpt_FC

				With aFC
					.FeedID = FID
					.Selected = mFC.Selected

					' Entries that are not clsFeed are read as clsComposite.
					If TypeOf (Mix.Feeds(i)) Is clsFeed Then
						' WorkingPrice / 1000 times the DM fraction. Example: price 250 and DM 88
						' give 0.25 × 0.88 = 0.22.
						.Cost = CType(Mix.Feeds(i), clsFeed).WorkingPrice / 1000 * (CType(Mix.Feeds(i), clsFeed).DM / 100)
					Else
						.Cost = CType(Mix.Feeds(i), clsComposite).WorkingPrice / 1000 * (CType(Mix.Feeds(i), clsComposite).DM / 100)
					End If

					.Min = mFC.MinVal
					.Max = mFC.MaxVal
				End With

				FCs.Add(aFC)

			Next i
		End If

		Get_MixOpt_FCs = FCs

	End Function
#End Region
#Region "Get the Mix Nutrient Constraints"
	''' <summary>
	''' Keeps outputs that are both Visible and InOpt, excluding Price, in MixOutputs order; And
	''' evaluates both flags every time.
	''' </summary>
	Public Function Get_MixOpt_NCs(ByVal M As clsComposite) As List(Of MixOpt_NC)
		Dim NCs As New List(Of MixOpt_NC)

		If M.MixOutputs.Count > 0 Then

			For i As Integer = 0 To M.MixOutputs.Count - 1
				If M.MixOutputs(i).Visible And M.MixOutputs(i).InOpt Then
					Dim Name As String = M.MixOutputs(i).Output
					If Name <> "Price" Then
						NCs.Add(New_NC(M, M.MixOutputs(i).Output, M.MixOutputs(i).MinVal, M.MixOutputs(i).MaxVal, M.MixOutputs(i).SafeMinVal, M.MixOutputs(i).SafeMaxVal))
					End If
				End If
			Next i
		End If

		Return NCs

	End Function
	''' <summary>
	''' Packs the bounds and safe bounds into a MixOpt_NC under the given name.
	''' </summary>
	Public Function New_NC(ByVal M As clsComposite, ByVal Name As String, _
	ByVal MinVal As Double, ByVal MaxVal As Double, ByVal SafeMinVal As Double, ByVal SafeMaxVal As Double) As MixOpt_NC
		Return New MixOpt_NC() With {.Name = Name, .Min = MinVal, .Max = MaxVal, .SafeMin = SafeMinVal, .SafeMax = SafeMaxVal}
	End Function
	''' <summary>
	''' Packs one feed's selection, cost and bounds into a linMixFC.
	''' </summary>
	Public Function New_linMixFC(ByVal FeedID As String, ByVal Selected As Boolean, ByVal Cost As Single, _
	ByVal Min As Single, ByVal Max As Single) As linMixFC
		Return New linMixFC() With {.FeedID = FeedID, .Selected = Selected, .Cost = Cost, .Min = Min, .Max = Max}
	End Function


	''' <summary>
	''' Builds one row: a coefficient per selected feed, in SelFds order, and bounds scaled by the
	''' total DM amounts.
	''' </summary>
	Public Function Get_Mix_Nutrient_Constraint_Row(ByVal Comp As clsComposite, _
	ByVal MO As MixOutput, ByVal SelFds As ArrayList, _
	ByVal Min_DMamt As Single, ByVal Max_DMamt As Single) As MixNutrientConstraint

		Dim MNC As MixNutrientConstraint = New MixNutrientConstraint(MO.Output)

		' With no selected feeds the row has no coefficients.
		If SelFds.Count > 0 Then
			For i As Integer = 0 To SelFds.Count - 1
				MNC.Coefs.Add(Get_Mix_Nutrient_Coefficient(Comp, MO.Output, SelFds(i)))
			Next i
		End If

		' DCAD bounds multiply the target directly, matching DCAD coefficients that are not
		' divided by 100.
		Select Case MO.Output
			Case "DCAD1", "DCAD2"
				MNC.RHS_LB = MO.MinVal * Min_DMamt
				MNC.RHS_UB = MO.MaxVal * Max_DMamt
			' The DM coefficient gives as-fed amount per unit of DM, so the row totals as-fed
			' weight; a higher DM limit means less as-fed, hence the swapped bounds. Example:
			' total DM 1000 with DM 40 to 60 % gives as-fed between 1000 / 0.6 ≈ 1666.7 and 1000 /
			' 0.4 = 2500.
			Case "DM"
				MNC.RHS_LB = Max_DMamt / (MO.MaxVal / 100)
				MNC.RHS_UB = Min_DMamt / (MO.MinVal / 100)
			' Other outputs are percentages of DM. Example: CP 16 to 18 % with total DM 1000 gives
			' bounds 160 to 180.
			Case Else
				MNC.RHS_LB = MO.MinVal / 100 * Min_DMamt
				MNC.RHS_UB = MO.MaxVal / 100 * Max_DMamt
		End Select

		Return MNC

	End Function

#End Region
#Region "Determine the Mix Nutrient Coefficient"
	''' <summary>
	''' Returns how much of Output one unit of the feed's DM contributes, mostly its percent value
	''' divided by 100; clsFeed and clsComposite go through separate but matching Select blocks, and
	''' anything that is not a clsFeed is cast to clsComposite.
	''' </summary>
	Public Function Get_Mix_Nutrient_Coefficient(ByVal Mix As clsComposite, ByVal Output As String, ByVal OptFd As Object) As Single

		Dim FID As String

		Dim MCs As Boolean

		If TypeOf OptFd Is clsFeed Then
			FID = CType(OptFd, clsFeed).ID
			MCs = False
		Else
			FID = CType(OptFd, clsComposite).ID
			MCs = True
		End If

		' An output name with no matching Case returns 0 for a composite but -999 for a single
		' feed, set just below.
		Get_Mix_Nutrient_Coefficient = 0

		If MCs = False Then

			Get_Mix_Nutrient_Coefficient = -999

			Select Case Output

				' Price divided by 100, unlike the cost formula in Get_MixOpt_FCs.
				Case "Price"
					Get_Mix_Nutrient_Coefficient = CType(OptFd, clsFeed).WorkingPrice / 100
				' Reciprocal of the DM fraction, the as-fed amount per unit of DM. Example: DM 40
				' gives 2.5.
				Case "DM"
					Get_Mix_Nutrient_Coefficient = 1 / ((CType(OptFd, clsFeed).DM) / 100)
				Case "Conc"
					Get_Mix_Nutrient_Coefficient = CType(OptFd, clsFeed).Conc / 100
				Case "Forage"
					Get_Mix_Nutrient_Coefficient = CType(OptFd, clsFeed).Forage / 100
				Case "CP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).CP) / 100
				' SP is taken as a share of CP, so both fractions are multiplied. Example: CP 20
				' and SP 30 give 0.2 × 0.3 = 0.06.
				Case "SP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).SP) / 100 * (CType(OptFd, clsFeed).CP / 100)
				' Three nested fractions: NPN of SP of CP.
				Case "NPN"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).NPN) / 100 * (CType(OptFd, clsFeed).SP / 100) * (CType(OptFd, clsFeed).CP / 100)
				' Uses the same product as NPN.
				Case "NH3_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).NPN) / 100 * (CType(OptFd, clsFeed).SP / 100) * (CType(OptFd, clsFeed).CP / 100)
				' ADIP is scaled by CP; ADIP_DM below is divided by 100 alone.
				Case "ADIP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).ADIP) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "ADIP_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).ADIP_DM) / 100
				Case "NDIP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).NDIP) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "NDIP_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).NDIP_DM) / 100
				Case "NFC"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).NFC) / 100
				Case "Acetic"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Acetic) / 100
				Case "Propionic"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Propionic) / 100
				Case "Butyric"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Butyric) / 100
				Case "Lactic"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Lactic) / 100
				Case "OtherOas"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).OtherOas) / 100
				Case "Sugar"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Sugar) / 100
				Case "Starch"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Starch) / 100
				Case "SolFiber"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).SolFiber) / 100
				Case "ADF"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).ADF) / 100
				Case "NDF"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).NDF) / 100
				' peNDF and Lignin are shares of NDF, so each is scaled by NDF / 100.
				Case "peNDF"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).peNDF) / 100 * (CType(OptFd, clsFeed).NDF / 100)
				Case "Lignin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Lignin) / 100 * (CType(OptFd, clsFeed).NDF / 100)
				Case "Lignin_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Lignin_DM) / 100
				Case "Ash"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Ash) / 100
				' Met through Trp are shares of CP; Leucine, Isoleucine and Valine below are
				' divided by 100 alone.
				Case "Met"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Met) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Lys"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Lys) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Arg"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Arg) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Thr"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Thr) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Leu"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Leu) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Ile"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Ile) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Val"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Val) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "His"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).His) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Phe"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Phe) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Trp"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Trp) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Leucine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Leucine) / 100
				Case "Isoleucine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Isoleucine) / 100
				Case "Valine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Valine) / 100
				Case "EE"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).EE) / 100
				' TFA_EE is a share of EE.
				Case "TFA_EE"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).TFA_EE) / 100 * (CType(OptFd, clsFeed).EE / 100)
				Case "TFA_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).TFA_DM) / 100
				Case "Glycerol"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Glycerol) / 100
				Case "Pigment"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Pigment) / 100
				' C12_0 through OtherLipid are shares of TFA_DM, so each is scaled by TFA_DM /
				' 100.
				Case "C12_0"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).C12_0) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "C14_0"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).C14_0) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "C16_0"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).C16_0) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "C16_1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).C16_1) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "C18_0"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).C18_0) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "C18_1_Trans"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).C18_1_Trans) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "C18_1_Cis"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).C18_1_Cis) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "C18_2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).C18_2) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "C18_3"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).C18_3) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "OtherLipid"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).OtherLipid) / 100 * (CType(OptFd, clsFeed).TFA_DM / 100)
				Case "NEl_3X"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).NEl_3X) / 100
				Case "Ca"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Ca) / 100
				Case "P"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).P) / 100
				Case "Mg"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Mg) / 100
				Case "K"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).K) / 100
				Case "S"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).S) / 100
				Case "Na"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Na) / 100
				Case "Cl"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Cl) / 100
				Case "Fe"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Fe) / 100
				Case "Zn"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Zn) / 100
				Case "Cu"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Cu) / 100
				Case "Mn"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Mn) / 100
				Case "Se"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Se) / 100
				Case "Co"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Co) / 100
				Case "I"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).I) / 100
				Case "VitA"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).VitA) / 100
				Case "VitD"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).VitD) / 100
				Case "VitE"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).VitE) / 100
				Case "Monensin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Monensin) / 100
				Case "Lasalocid"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Lasalocid) / 100
				Case "Decoquinate"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Decoquinate) / 100
				Case "Yeast"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Yeast) / 100
				Case "Beta_Agonist"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Beta_Agonist) / 100
				Case "Virginiamycin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Virginiamycin) / 100
				Case "Aureomycin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Aureomycin) / 100
				Case "Chlortetracycline"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Chlortetracycline) / 100
				Case "Oxytetracycline"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Oxytetracycline) / 100
				Case "Salinomycin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Salinomycin) / 100
				Case "Zinc_Bacitracin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Zinc_Bacitracin) / 100
				Case "Niacin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Niacin) / 100
				Case "Biotin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Biotin) / 100
				Case "Choline"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Choline) / 100
				Case "Chromium"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Chromium) / 100
				' Each Org_ value is a share of its element, so it is scaled by that element's
				' value / 100.
				Case "Org_Chromium"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Org_Chromium) / 100 * (CType(OptFd, clsFeed).Chromium / 100)
				Case "Org_Zinc"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Org_Zinc) / 100 * (CType(OptFd, clsFeed).Zn / 100)
				Case "Org_Copper"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Org_Copper) / 100 * (CType(OptFd, clsFeed).Cu / 100)
				Case "Org_Manganese"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Org_Manganese) / 100 * (CType(OptFd, clsFeed).Mn / 100)
				Case "Org_Selenium"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Org_Selenium) / 100 * (CType(OptFd, clsFeed).Se / 100)
				Case "Org_Cobalt"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Org_Cobalt) / 100 * (CType(OptFd, clsFeed).Co / 100)
				Case "Enzymes"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Enzymes) / 100
				Case "Toxin_Binders"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Toxin_Binders) / 100
				Case "Flavor"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Flavor) / 100

				' Example: Na 0.2, K 1.0, Cl 0.3, S 0.2 give 87 + 256 − 84.6 − 124.8 = 133.6.
				Case "DCAD1"
					' For a single feed the mineral values are used as they are, as for a composite.
					Get_Mix_Nutrient_Coefficient = 435 * CType(OptFd, clsFeed).Na + 256 * CType(OptFd, clsFeed).K - _
					(282 * CType(OptFd, clsFeed).Cl + 624 * CType(OptFd, clsFeed).S)
				' Same undivided percentages with Ca, Mg and P added; the row bounds multiply the
				' DCAD targets without dividing by 100 to match.
				Case "DCAD2"
					Get_Mix_Nutrient_Coefficient = 75.0 * CType(OptFd, clsFeed).Ca + 123.45 * CType(OptFd, clsFeed).Mg _
					   + 435 * CType(OptFd, clsFeed).Na + 256 * CType(OptFd, clsFeed).K - _
					 (282 * CType(OptFd, clsFeed).Cl + 374.4 * CType(OptFd, clsFeed).S + 484.0 * CType(OptFd, clsFeed).P)
				Case "Inputted_DCAD1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Inputted_DCAD1) / 100
				Case "Inputted_DCAD2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Inputted_DCAD2) / 100
				Case "Ca_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Ca_Added) / 100
				Case "P_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).P_Added) / 100
				Case "Mg_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Mg_Added) / 100
				Case "K_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).K_Added) / 100
				Case "S_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).S_Added) / 100
				Case "Na_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Na_Added) / 100
				Case "Cl_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Cl_Added) / 100
				Case "Fe_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Fe_Added) / 100
				Case "Zn_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Zn_Added) / 100
				Case "Cu_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Cu_Added) / 100
				Case "Mn_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Mn_Added) / 100
				Case "Se_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Se_Added) / 100
				Case "Co_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Co_Added) / 100
				Case "I_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).I_Added) / 100
				Case "VitA_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).VitA_Added) / 100
				Case "VitD_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).VitD_Added) / 100
				Case "VitE_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).VitE_Added) / 100
				Case "Niacin_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Niacin_Added) / 100
				Case "Choline_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Choline_Added) / 100
				Case "Inputted_RUP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Inputted_RUP) / 100
				Case "Urea"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Urea) / 100
				' Vegetable_Fat is a share of EE.
				Case "Vegetable_Fat"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Vegetable_Fat) / 100 * (CType(OptFd, clsFeed).EE / 100)
				' Animal_Protein is a share of CP.
				Case "Animal_Protein"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Animal_Protein) / 100 * (CType(OptFd, clsFeed).CP / 100)
				Case "Inputted_NEg"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Inputted_NEg) / 100
				Case "Inputted_NEm"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Inputted_NEm) / 100
				Case "Inputted_TDN"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Inputted_TDN) / 100
				Case "Salt"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Salt) / 100
				' Organic_Fe is a share of Fe.
				Case "Organic_Fe"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Organic_Fe) / 100 * (CType(OptFd, clsFeed).Fe / 100)
				Case "Carotene"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Carotene) / 100
				Case "Beta_Carotene"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Beta_Carotene) / 100
				Case "Thiamine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Thiamine) / 100
				Case "Amprolium"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Amprolium) / 100
				Case "Bambermycin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Bambermycin) / 100
				Case "Fenbendazole"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Fenbendazole) / 100
				Case "MGA"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).MGA) / 100
				Case "Neomycin_Base"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Neomycin_Base) / 100
				Case "Rabon"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Rabon) / 100
				Case "Rumatel"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Rumatel) / 100
				Case "Tylosin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Tylosin) / 100
				Case "Tilmicosin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Tilmicosin) / 100
				Case "EDDI"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).EDDI) / 100
				Case "Altosid"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Altosid) / 100
				Case "Clarifly"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Clarifly) / 100
				Case "Zilpaterol"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Zilpaterol) / 100
				' Natural_Vit_E is a share of VitE.
				Case "Natural_Vit_E"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Natural_Vit_E) / 100 * (CType(OptFd, clsFeed).VitE / 100)
				Case "TSI"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).TSI) / 100
				Case "Gosypol"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Gosypol) / 100
				Case "DHA"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).DHA) / 100
				Case "EPA"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).EPA) / 100
				Case "Molybdenum"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Molybdenum) / 100
				Case "Aflatoxin_B1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Aflatoxin_B1) / 100
				Case "Aflatoxin_B2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Aflatoxin_B2) / 100
				Case "Aflatoxin_G1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Aflatoxin_G1) / 100
				Case "Aflatoxin_G2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Aflatoxin_G2) / 100
				Case "Vomitoxin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Vomitoxin) / 100
				Case "DON_3_Acetyl"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).DON_3_Acetyl) / 100
				Case "DON_15_Acetyl"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).DON_15_Acetyl) / 100
				Case "Zearalenone"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Zearalenone) / 100
				Case "Ochratoxin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Ochratoxin) / 100
				Case "T2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).T2) / 100
				Case "Fumonisin_B1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Fumonisin_B1) / 100
				Case "Fumonisin_B2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Fumonisin_B2) / 100
				Case "Fumonisin_B3"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Fumonisin_B3) / 100
				Case "Mold"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Mold) / 100
				Case "Ergot"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Ergot) / 100
				Case "Slaframine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Slaframine) / 100
				Case "Patulin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Patulin) / 100
				Case "Citrinin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).Citrinin) / 100
				Case "P_Avail"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).P_Avail) / 100
				Case "uNDF"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).uNDF) / 100
				' Last single-feed case; any other output name leaves -999.
				Case "CHO_C"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsFeed).CHO_C) / 100
			End Select

		Else
			' Composite branch: the same cases and formulas as for a single feed, read from the
			' clsComposite, with 0 as the fallback.
			Select Case Output

				Case "Price"
					Get_Mix_Nutrient_Coefficient = CType(OptFd, clsComposite).WorkingPrice / 100
				' Reciprocal of the composite's DM fraction, as for a single feed.
				Case "DM"
					Get_Mix_Nutrient_Coefficient = 1 / ((CType(OptFd, clsComposite).DM) / 100)
				Case "Conc"
					Get_Mix_Nutrient_Coefficient = CType(OptFd, clsComposite).Conc / 100
				Case "Forage"
					Get_Mix_Nutrient_Coefficient = CType(OptFd, clsComposite).Forage / 100
				Case "CP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).CP) / 100
				' SP and NPN are scaled through CP exactly as in the single-feed block.
				Case "SP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).SP) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "NPN"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).NPN) / 100 * (CType(OptFd, clsComposite).SP / 100) * (CType(OptFd, clsComposite).CP / 100)
				Case "NH3_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).NPN) / 100 * (CType(OptFd, clsComposite).SP / 100) * (CType(OptFd, clsComposite).CP / 100)
				Case "ADIP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).ADIP) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "ADIP_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).ADIP_DM) / 100
				Case "NDIP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).NDIP) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "NDIP_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).NDIP_DM) / 100
				Case "NFC"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).NFC) / 100
				Case "Acetic"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Acetic) / 100
				Case "Propionic"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Propionic) / 100
				Case "Butyric"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Butyric) / 100
				Case "Lactic"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Lactic) / 100
				Case "OtherOas"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).OtherOas) / 100
				Case "Sugar"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Sugar) / 100
				Case "Starch"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Starch) / 100
				Case "SolFiber"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).SolFiber) / 100
				Case "ADF"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).ADF) / 100
				Case "NDF"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).NDF) / 100
				' peNDF and Lignin are scaled by the composite's NDF.
				Case "peNDF"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).peNDF) / 100 * (CType(OptFd, clsComposite).NDF / 100)
				Case "Lignin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Lignin) / 100 * (CType(OptFd, clsComposite).NDF / 100)
				Case "Lignin_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Lignin_DM) / 100
				Case "Ash"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Ash) / 100
				Case "Met"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Met) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Lys"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Lys) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Arg"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Arg) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Thr"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Thr) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Leu"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Leu) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Ile"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Ile) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Val"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Val) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "His"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).His) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Phe"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Phe) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Trp"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Trp) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Leucine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Leucine) / 100
				Case "Isoleucine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Isoleucine) / 100
				Case "Valine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Valine) / 100
				Case "EE"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).EE) / 100
				Case "TFA_EE"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).TFA_EE) / 100 * (CType(OptFd, clsComposite).EE / 100)
				Case "TFA_DM"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).TFA_DM) / 100
				Case "Glycerol"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Glycerol) / 100
				Case "Pigment"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Pigment) / 100
				' Fatty acids are scaled by the composite's TFA_DM, as in the single-feed block.
				Case "C12_0"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).C12_0) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "C14_0"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).C14_0) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "C16_0"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).C16_0) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "C16_1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).C16_1) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "C18_0"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).C18_0) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "C18_1_Trans"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).C18_1_Trans) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "C18_1_Cis"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).C18_1_Cis) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "C18_2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).C18_2) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "C18_3"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).C18_3) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "OtherLipid"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).OtherLipid) / 100 * (CType(OptFd, clsComposite).TFA_DM / 100)
				Case "NEl_3X"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).NEl_3X) / 100
				Case "Ca"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Ca) / 100
				Case "P"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).P) / 100
				Case "Mg"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Mg) / 100
				Case "K"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).K) / 100
				Case "S"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).S) / 100
				Case "Na"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Na) / 100
				Case "Cl"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Cl) / 100
				Case "Fe"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Fe) / 100
				Case "Zn"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Zn) / 100
				Case "Cu"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Cu) / 100
				Case "Mn"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Mn) / 100
				Case "Se"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Se) / 100
				Case "Co"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Co) / 100
				Case "I"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).I) / 100
				Case "VitA"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).VitA) / 100
				Case "VitD"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).VitD) / 100
				Case "VitE"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).VitE) / 100
				Case "Monensin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Monensin) / 100
				Case "Lasalocid"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Lasalocid) / 100
				Case "Decoquinate"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Decoquinate) / 100
				Case "Yeast"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Yeast) / 100
				Case "Beta_Agonist"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Beta_Agonist) / 100
				Case "Virginiamycin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Virginiamycin) / 100
				Case "Aureomycin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Aureomycin) / 100
				Case "Chlortetracycline"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Chlortetracycline) / 100
				Case "Oxytetracycline"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Oxytetracycline) / 100
				Case "Salinomycin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Salinomycin) / 100
				Case "Zinc_Bacitracin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Zinc_Bacitracin) / 100
				Case "Niacin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Niacin) / 100
				Case "Biotin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Biotin) / 100
				Case "Choline"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Choline) / 100
				Case "Chromium"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Chromium) / 100
				' Org_ values are scaled by the composite's element values.
				Case "Org_Chromium"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Org_Chromium) / 100 * (CType(OptFd, clsComposite).Chromium / 100)
				Case "Org_Zinc"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Org_Zinc) / 100 * (CType(OptFd, clsComposite).Zn / 100)
				Case "Org_Copper"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Org_Copper) / 100 * (CType(OptFd, clsComposite).Cu / 100)
				Case "Org_Manganese"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Org_Manganese) / 100 * (CType(OptFd, clsComposite).Mn / 100)
				Case "Org_Selenium"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Org_Selenium) / 100 * (CType(OptFd, clsComposite).Se / 100)
				Case "Org_Cobalt"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Org_Cobalt) / 100 * (CType(OptFd, clsComposite).Co / 100)
				Case "Enzymes"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Enzymes) / 100
				Case "Toxin_Binders"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Toxin_Binders) / 100
				Case "Flavor"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Flavor) / 100
				Case "DCAD1"
					' Each mineral value (% of DM) takes its DCAD weight as it is, as for a single feed.
					Get_Mix_Nutrient_Coefficient = 435 * CType(OptFd, clsComposite).Na + 256 * CType(OptFd, clsComposite).K - _
					(282 * CType(OptFd, clsComposite).Cl + 624 * CType(OptFd, clsComposite).S)
				' Same weights as the single-feed DCAD2, applied to the composite's mineral
				' percentages.
				Case "DCAD2"
					Get_Mix_Nutrient_Coefficient = 75.0 * CType(OptFd, clsComposite).Ca + 123.45 * CType(OptFd, clsComposite).Mg + _
					 435 * CType(OptFd, clsComposite).Na + 256 * CType(OptFd, clsComposite).K - _
					(282 * CType(OptFd, clsComposite).Cl + 374.4 * CType(OptFd, clsComposite).S + 484.0 * CType(OptFd, clsComposite).P)
				Case "Inputted_DCAD1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Inputted_DCAD1) / 100
				Case "Inputted_DCAD2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Inputted_DCAD2) / 100
				Case "Ca_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Ca_Added) / 100
				Case "P_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).P_Added) / 100
				Case "Mg_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Mg_Added) / 100
				Case "K_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).K_Added) / 100
				Case "S_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).S_Added) / 100
				Case "Na_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Na_Added) / 100
				Case "Cl_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Cl_Added) / 100
				Case "Fe_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Fe_Added) / 100
				Case "Zn_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Zn_Added) / 100
				Case "Cu_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Cu_Added) / 100
				Case "Mn_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Mn_Added) / 100
				Case "Se_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Se_Added) / 100
				Case "Co_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Co_Added) / 100
				Case "I_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).I_Added) / 100
				Case "VitA_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).VitA_Added) / 100
				Case "VitD_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).VitD_Added) / 100
				Case "VitE_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).VitE_Added) / 100
				Case "Niacin_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Niacin_Added) / 100
				Case "Choline_Added"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Choline_Added) / 100
				Case "Inputted_RUP"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Inputted_RUP) / 100
				Case "Urea"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Urea) / 100
				Case "Vegetable_Fat"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Vegetable_Fat) / 100 * (CType(OptFd, clsComposite).EE / 100)
				Case "Animal_Protein"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Animal_Protein) / 100 * (CType(OptFd, clsComposite).CP / 100)
				Case "Inputted_NEg"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Inputted_NEg) / 100
				Case "Inputted_NEm"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Inputted_NEm) / 100
				Case "Inputted_TDN"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Inputted_TDN) / 100
				Case "Salt"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Salt) / 100
				Case "Organic_Fe"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Organic_Fe) / 100 * (CType(OptFd, clsComposite).Fe / 100)
				Case "Carotene"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Carotene) / 100
				Case "Beta_Carotene"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Beta_Carotene) / 100
				Case "Thiamine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Thiamine) / 100
				Case "Amprolium"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Amprolium) / 100
				Case "Bambermycin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Bambermycin) / 100
				Case "Fenbendazole"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Fenbendazole) / 100
				Case "MGA"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).MGA) / 100
				Case "Neomycin_Base"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Neomycin_Base) / 100
				Case "Rabon"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Rabon) / 100
				Case "Rumatel"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Rumatel) / 100
				Case "Tylosin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Tylosin) / 100
				Case "Tilmicosin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Tilmicosin) / 100
				Case "EDDI"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).EDDI) / 100
				Case "Altosid"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Altosid) / 100
				Case "Clarifly"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Clarifly) / 100
				Case "Zilpaterol"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Zilpaterol) / 100
				Case "Natural_Vit_E"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Natural_Vit_E) / 100 * (CType(OptFd, clsComposite).VitE / 100)
				Case "TSI"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).TSI) / 100
				Case "Gosypol"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Gosypol) / 100
				Case "DHA"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).DHA) / 100
				Case "EPA"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).EPA) / 100
				Case "Molybdenum"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Molybdenum) / 100
				Case "Aflatoxin_B1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Aflatoxin_B1) / 100
				Case "Aflatoxin_B2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Aflatoxin_B2) / 100
				Case "Aflatoxin_G1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Aflatoxin_G1) / 100
				Case "Aflatoxin_G2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Aflatoxin_G2) / 100
				Case "Vomitoxin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Vomitoxin) / 100
				Case "DON_3_Acetyl"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).DON_3_Acetyl) / 100
				Case "DON_15_Acetyl"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).DON_15_Acetyl) / 100
				Case "Zearalenone"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Zearalenone) / 100
				Case "Ochratoxin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Ochratoxin) / 100
				Case "T2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).T2) / 100
				Case "Fumonisin_B1"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Fumonisin_B1) / 100
				Case "Fumonisin_B2"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Fumonisin_B2) / 100
				Case "Fumonisin_B3"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Fumonisin_B3) / 100
				Case "Mold"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Mold) / 100
				Case "Ergot"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Ergot) / 100
				Case "Slaframine"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Slaframine) / 100
				Case "Patulin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Patulin) / 100
				Case "Citrinin"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).Citrinin) / 100
				Case "P_Avail"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).P_Avail) / 100
				Case "uNDF"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).uNDF) / 100
				' Last composite case; any other output name leaves the 0 set before the branch.
				Case "CHO_C"
					Get_Mix_Nutrient_Coefficient = (CType(OptFd, clsComposite).CHO_C) / 100
			End Select

		End If

	End Function
#End Region
End Class

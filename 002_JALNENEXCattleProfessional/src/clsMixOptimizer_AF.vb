''' <summary>
''' Picks as-fed amounts for the feeds of a mix by building a least-cost linear program and solving
''' it with lp_solve, then applies the amounts to a new clsComposite built from the mix. The
''' constructor copies the mix and precomputes per-feed bounds and the total-amount bounds. Optimize
''' reduces the feeds to the selected ones as parallel lists of IDs, costs and bounds. Get_Opt_Mix
''' turns those, plus every visible, optimizer-enabled output, into constraint rows and calls
''' Optimize_Mix. Optimize_Mix gives each row two heavily priced slack columns, so an unmet row
''' shows up as a positive slack and comes back as an infeasibility message. Solved amounts come
''' back in FeedIDs order and are mapped onto every feed of the mix, with zero for unselected feeds.
''' </summary>
Public Class clsMixOptimizer_AF

    ''' <summary>
    ''' Mix instance created in the constructor from the caller's mix; every optimization step reads
    ''' feeds, costs, feed constraints and outputs from this instance, not from the constructor
    ''' argument.
    ''' </summary>
    Dim Mix As Cattle_Class_Library.clsComposite
    ''' <summary>
    ''' Batch size that SetUp passes to RetrieveWeight; nothing else in this class reads it.
    ''' </summary>
    Dim BatchSize As Single
    ''' <summary>
    ''' Bounds, including safe minimum and maximum, for each output that is Visible and InOpt except
    ''' the one named Price; SetUp fills it once.
    ''' </summary>
    Dim MixOpt_NCs As List(Of MixOpt_NC)
    ''' <summary>
    ''' Per-feed constraints in the same order as Mix.Feeds; Initialize_Mix_Feed_Constraint_Values
    ''' reads this list by feed position, so it must be built from the same mix the optimizer reads,
    ''' as SetUp does.
    ''' </summary>
    Dim MixOpt_FCs As List(Of MixOpt_FC)
    ''' <summary>
    ''' Lower and upper right-hand sides of the Total AF Amount row; SetUp fills both from the same
    ''' RetrieveWeight call with the same argument, and when the two values are equal the row
    ''' requires the selected feed amounts to add up to that weight, apart from slack.
    ''' </summary>
    Dim Min_AFamt As Single
    Dim Max_AFamt As Single
    ''' <summary>
    ''' Status text of the last Optimize_Mix run, set by Get_Opt_Mix: the success text, a solver
    ''' status name, or one of the failure messages Optimize_Mix returns.
    ''' </summary>
    Public Result As String
    ''' <summary>
    ''' Optimized mix produced by Optimize; it stays Nothing until a run succeeds and is then a new
    ''' clsComposite built from Get_Opt_Mix's result.
    ''' </summary>
    Public optMix As Cattle_Class_Library.clsComposite

    ''' <summary>
    ''' All preparation happens here, so Optimize can be called right after construction; BatchSize
    ''' has to be final at this point because SetUp turns it into the total-amount bounds straight
    ''' away.
    ''' </summary>
    Public Sub New(ByVal Mix As Cattle_Class_Library.clsComposite, ByVal BatchSize As Single)
        'Clone Mix
        Me.Mix = New Cattle_Class_Library.clsComposite(Mix)
        Me.BatchSize = BatchSize
        ' SetUp reads both Me.Mix and Me.BatchSize, so it has to come after the two assignments
        ' above.
        SetUp()
    End Sub
    Sub SetUp()
        ' Both lists come from the same mix instance, which keeps MixOpt_FCs index-aligned with
        ' Mix.Feeds for the lookups Optimize makes later.
        MixOpt_NCs = Get_MixOpt_NCs(Mix)
        MixOpt_FCs = Get_MixOpt_FCs(Mix)
        Min_AFamt = RetrieveWeight(BatchSize)
        Max_AFamt = RetrieveWeight(BatchSize)
    End Sub
    ''' <summary>
    ''' Runs the full pipeline and returns one of two fixed strings, chosen by whether optMix is
    ''' set; the detailed reason for a failure is left in Result.
    ''' </summary>
    Public Function Optimize() As String
        Dim linMixFCs As New List(Of linMixFC)
        Dim SelFds As New ArrayList
        Dim FeedIDs As New List(Of String)
        Dim Costs As New List(Of Single)
        Dim Feed_LBs As New List(Of Single)
        Dim Feed_UBs As New List(Of Single)
        ' Fills FeedIDs and linMixFCs with one entry per mix feed, selected or not, in Mix.Feeds
        ' order.
        Initialize_Mix_Feed_Constraint_Values(Mix, FeedIDs, linMixFCs)
        ' Has to follow the call above because it reads the Selected flags that call produced;
        ' SelFds gets the selected feed objects in the order of the selected linMixFCs entries,
        ' which is also the column order of the model.
        SelFds = GetSelectedMixFeeds(Mix, linMixFCs)
        If linMixFCs.Count > 0 Then
            ' The lists are rebuilt with selected feeds only, so IDs, costs and bounds stay
            ' parallel and entry k of each describes model column k+1. Example: with feeds A, B
            ' and C and only A and C selected, FeedIDs becomes A, C and the model gets two feed
            ' columns.
            FeedIDs = New List(Of String)
            Costs = New List(Of Single)
            Feed_LBs = New List(Of Single)
            Feed_UBs = New List(Of Single)

            For FC = 0 To linMixFCs.Count - 1
                If linMixFCs(FC).Selected Then
                    FeedIDs.Add(linMixFCs(FC).FeedID)
                    Costs.Add(linMixFCs(FC).Cost)
                    Feed_LBs.Add(linMixFCs(FC).Min)
                    Feed_UBs.Add(linMixFCs(FC).Max)
                End If
            Next
        End If
        ' When the mix has no feeds, FeedIDs and Costs are still empty here, Optimize_Mix returns
        ' its no-feeds message, and optM comes back Nothing.
        Dim optM As Cattle_Class_Library.clsComposite = Get_Opt_Mix(FeedIDs, Costs, Feed_LBs, Feed_UBs, Mix, SelFds, Min_AFamt, Max_AFamt)
        If Not IsNothing(optM) Then
            optMix = New Cattle_Class_Library.clsComposite(optM)
        End If

        ' Any Nothing from Get_Opt_Mix, whatever text it left in Result, leads to the second
        ' string here.
        If Not IsNothing(optMix) Then Return "OPTIMAL SOLUTION FOUND"
        Return "NO SOLUTION FOUND"
    End Function
    ''' <summary>
    ''' Builds the constraint rows, runs the solver and, on the exact success text, returns a new
    ''' clsComposite built from Mix with the solved as-fed amounts applied; on any other result it
    ''' returns Nothing. FeedIDs, Costs and both bound lists must be parallel and describe the items
    ''' of SelFds in the same order.
    ''' </summary>
    Public Function Get_Opt_Mix(ByVal FeedIDs As List(Of String),
                               ByVal Costs As List(Of Single),
                               ByVal Feed_LBs As List(Of Single),
                               ByVal Feed_UBs As List(Of Single),
                                Mix As Cattle_Class_Library.clsComposite,
                               ByVal SelFds As ArrayList,
                               ByVal MinAFamt As Single,
                               ByVal MaxAFamt As Single) As Cattle_Class_Library.clsComposite
        'Assuming that CP is a constraint based on percent of mix. Need to convert to percent of AFamt.
        Dim NCs As List(Of MixNutrientConstraint) = Get_Mix_Nutrient_Constraint_Rows(Mix, SelFds, MinAFamt, MaxAFamt)
        ' Output lists for Optimize_Mix, which replaces each of them through ByRef; on success
        ' AFamts holds one amount per FeedIDs entry, in the same order.
        Dim AFamts As New List(Of Single)
        Dim FC_UBs As New List(Of Single)
        Dim DualsA As New List(Of Single)
        Dim DualsB As New List(Of Single)
        Dim ObjFrom As New List(Of Single)
        Dim ObjTill As New List(Of Single)
        Dim ObjFromVal As New List(Of Single)
        Dim ObjTillVal As New List(Of Single)
        ' DualsA, DualsB and FC_UBs bind by position to the Duals, DualsFrom and DualsTill
        ' parameters.
        Result = Optimize_Mix(FeedIDs, Costs, Feed_LBs, Feed_UBs, NCs, AFamts, ObjFrom, ObjTill, ObjFromVal, ObjTillVal, DualsA, DualsB, FC_UBs)
        ' Only the exact success text goes on; solver status names and infeasibility messages fall
        ' through to Nothing.
        If Result = "OPTIMAL SOLUTION FOUND" Then
            ' Equal counts mean every mix feed was selected, so FeedIDs, built in Mix.Feeds order,
            ' and AFamts already line up with the mix and are applied as they are.
            If FeedIDs.Count = Mix.Feeds.Count Then
                Dim optM As New Cattle_Class_Library.clsComposite(Mix)
                optM.Adjust_Mix_With_AF_Amounts(FeedIDs, AFamts)
                Return optM
            Else
                ' Otherwise an amount list covering every feed of the mix is rebuilt in mix order:
                ' optimized feeds take their solved amount and unselected feeds get zero. Example:
                ' mix A, B, C with only A and C solved to 600 and 400 gives A 600, B 0, C 400.
                Dim MixFeedIDs As New List(Of String)
                Dim MixDO_AFAmounts As New List(Of Single)
                If Mix.Feeds.Count > 0 Then
                    For FD = 0 To Mix.Feeds.Count - 1
                        Dim FeedID As String
                        ' The ID is read from an object built by the matching clsFeed or
                        ' clsComposite constructor; anything that is not a clsFeed goes through
                        ' the clsComposite constructor.
                        If TypeOf Mix.Feeds(FD) Is Cattle_Class_Library.clsFeed Then
                            FeedID = New Cattle_Class_Library.clsFeed(CType(Mix.Feeds(FD), Cattle_Class_Library.clsFeed)).ID
                        Else
                            FeedID = New Cattle_Class_Library.clsComposite(Mix.Feeds(FD)).ID
                        End If
                        If FeedIDs.Contains(FeedID) Then
                            ' Position of the ID in FeedIDs, needed because AFamts runs parallel
                            ' to FeedIDs rather than to Mix.Feeds.
                            Dim indx As Integer = -1
                            For f = 0 To FeedIDs.Count - 1
                                If FeedIDs(f) = FeedID Then
                                    indx = f : Exit For
                                End If
                            Next
                            If indx >= 0 Then
                                MixFeedIDs.Add(FeedIDs(indx)) : MixDO_AFAmounts.Add(AFamts(indx))
                            End If
                        Else
                            MixFeedIDs.Add(FeedID)
                            MixDO_AFAmounts.Add(0)
                        End If
                    Next
                    Dim optM As New Cattle_Class_Library.clsComposite(Mix)
                    optM.Adjust_Mix_With_AF_Amounts(MixFeedIDs, MixDO_AFAmounts)
                    Return optM
                End If
            End If
        End If
        ' Reached when the solve did not return the success text, and also when the mix has no
        ' feeds.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the feed objects whose constraint is Selected, in the order of FCs, taking for each
    ''' the first item of Comp.Feeds with the same ID. A selected ID with no match adds nothing, and
    ''' items that are neither clsFeed nor clsComposite never match; with duplicate IDs in the mix
    ''' every selected copy maps to the first one. The model expects SelFds to be exactly as long as
    ''' the selected ID list.
    ''' </summary>
    Public Function GetSelectedMixFeeds(ByVal Comp As Cattle_Class_Library.clsComposite, ByVal FCs As List(Of linMixFC)) As ArrayList
        Dim SelFds As New ArrayList
        Dim FD As Cattle_Class_Library.clsFeed
        Dim CmD As Cattle_Class_Library.clsComposite
        Dim FC As linMixFC
        If FCs.Count > 0 Then
            For LF = 0 To FCs.Count - 1
                FC = FCs(LF)
                If FC.Selected Then
                    For F = 0 To Comp.Feeds.Count - 1
                        If TypeOf Comp.Feeds(F) Is Cattle_Class_Library.clsFeed Then
                            FD = Comp.Feeds(F)
                            If FD.ID = FC.FeedID Then
                                SelFds.Add(FD) : Exit For
                            End If
                        ElseIf TypeOf Comp.Feeds(F) Is Cattle_Class_Library.clsComposite Then
                            CmD = Comp.Feeds(F)
                            If CmD.ID = FC.FeedID Then
                                SelFds.Add(CmD) : Exit For
                            End If
                        End If
                    Next
                End If
            Next
        End If
        Return SelFds
    End Function
    ''' <summary>
    ''' Builds one linMixFC per mix feed by pairing the feed's ID and its Comp.Cost value with the
    ''' Selected flag and DM-scaled bounds stored at the same index of MixOpt_FCs. MixOpt_FCs must
    ''' have at least as many entries as Comp.Feeds, or the indexing throws.
    ''' </summary>
    Public Sub Initialize_Mix_Feed_Constraint_Values(ByVal Comp As Cattle_Class_Library.clsComposite,
                                            ByRef FeedIDs As List(Of String),
                                             ByRef FCs As List(Of linMixFC))
        ' The ByRef lists are replaced, so the caller's variables get new lists even if they
        ' already held entries.
        FeedIDs = New List(Of String)
        FCs = New List(Of linMixFC)
        If Comp.Feeds.Count > 0 Then
            Dim ID As String
            For FC = 0 To Comp.Feeds.Count - 1
                ID = Comp.FeedID(FC)
                FeedIDs.Add(ID)
                Dim MxFC As Cattle_Class_Library.MixFeedConstraint
                With MixOpt_FCs(FC)
                    ' The ID is always taken from Comp; the stored constraint's own FeedID plays
                    ' no part here.
                    MxFC.FeedID = ID
                    MxFC.Selected = .Selected
                    MxFC.MinVal = .Min
                    MxFC.MaxVal = .Max
                End With
                ' Since FeedID was just set to ID, this fallback runs only when the mix itself has
                ' a blank ID; such a feed is then selected with bounds 0 to 100.
                If Trim(MxFC.FeedID) = "" Then
                    MxFC.FeedID = ID
                    MxFC.Selected = True
                    MxFC.MinVal = 0
                    MxFC.MaxVal = 100
                End If
                ' The cost used in the model comes from Comp.Cost, not from the per-thousand Cost
                ' stored in MixOpt_FCs.
                FCs.Add(New_linMixFC(MxFC.FeedID, MxFC.Selected, Comp.Cost(FC), MxFC.MinVal, MxFC.MaxVal))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Produces the constraint rows in model order: the Total AF Amount row first, then one row per
    ''' output that is both Visible and InOpt, in MixOutputs order. This method does not skip Price,
    ''' so a visible, optimizer-enabled Price output becomes a row with WorkingPrice/100
    ''' coefficients. Every row gets SelFds.Count coefficients.
    ''' </summary>
    Public Function Get_Mix_Nutrient_Constraint_Rows(ByVal Comp As Cattle_Class_Library.clsComposite, ByVal SelFds As ArrayList, ByVal Min_AFamt As Single, ByVal Max_AFamt As Single) As List(Of MixNutrientConstraint)
        Dim NCs As New List(Of MixNutrientConstraint)
        ' The total-amount row is always present and always first; with an empty SelFds it has no
        ' coefficients but keeps its bounds.
        Dim NC As MixNutrientConstraint = New MixNutrientConstraint("Total AF Amount")
        If SelFds.Count > 0 Then
            For F = 0 To SelFds.Count - 1
                NC.Coefs.Add(1)
            Next
        End If
        ' Example: with both bounds at 1000 the selected amounts must add up to 1000 unless the
        ' row's slack columns are used.
        NC.RHS_LB = Min_AFamt : NC.RHS_UB = Max_AFamt
        NCs.Add(NC)

        If Comp.MixOutputs.Count > 0 Then
            For MO = 0 To Comp.MixOutputs.Count - 1
                Dim outputRecord As Cattle_Class_Library.MixOutput = Comp.MixOutputs(MO)
                ' Both flags must be set; hidden outputs never become rows even if marked for
                ' optimization.
                If outputRecord.Visible AndAlso outputRecord.InOpt Then
                    NC = Get_Mix_Nutrient_Constraint_Row(Comp, outputRecord, SelFds, Min_AFamt, Max_AFamt)
                    NCs.Add(NC)
                End If
            Next
        End If
        Return NCs
    End Function

    ''' <summary>
    ''' Solves a minimization over n feed columns followed by two slack columns per constraint row,
    ''' n + 2m columns in all. Row i of NCs becomes two model rows, sum(a*x) + s1 &gt;= RHS_LB and
    ''' sum(a*x) - s2 &lt;= RHS_UB, where s1 and s2 are that row's slack pair, each priced at 100000
    ''' in the objective next to the feed costs. Success returns the success text with AFamts
    ''' holding the n feed amounts in FeedIDs order; any positive slack returns a message naming the
    ''' rows involved.
    ''' </summary>
    Public Function Optimize_Mix(ByVal FeedIDs As List(Of String),
                                 ByVal Costs As List(Of Single),
                                 ByVal Feed_LBs As List(Of Single),
                                 ByVal Feed_UBs As List(Of Single),
                                 ByVal NCs As List(Of MixNutrientConstraint),
                                 ByRef AFamts As List(Of Single),
                                 ByRef ObjFrom As List(Of Single),
                                 ByRef ObjTill As List(Of Single),
                                 ByRef ObjFromVal As List(Of Single),
                                 ByRef ObjTillVal As List(Of Single),
                                 ByRef Duals As List(Of Single),
                                 ByRef DualsFrom As List(Of Single),
                                 ByRef DualsTill As List(Of Single)) As String
        Dim optMess As String
        Dim NCs_Names As New List(Of String)
        ' Set below to n, the position counted from zero of the first slack column in the solution
        ' list.
        Dim MiCmFirstCol As Integer = -1
        ' Set below to n + 2m - 1, the position of the last slack column. Example: 3 feeds and 2
        ' rows give 3 and 6.
        Dim NCFirstCol As Integer = -1
        ' Both checks come before any lpsolve55 call, so these early returns leave no model to
        ' free.
        If FeedIDs.Count = 0 Then
            Return RM.GetString("No Feeds To Optimize")
        ElseIf Not (FeedIDs.Count = Costs.Count And Costs.Count = Feed_LBs.Count And Feed_LBs.Count = Feed_UBs.Count) Then
            Return "No Go."
        End If

        ' Prepares the lpsolve55 wrapper, given the current directory, before the model is
        ' created.
        lpsolve55.Init(".")
        ' Example: 4 feeds and 3 constraint rows give 4 + 3 * 2 = 10 columns.
        Dim NumCols As Integer = Costs.Count + NCs.Count * 2

        ' The model starts with zero rows and gets its rows later from add_constraintex; a zero
        ' handle means it could not be created.
        Dim lp As Integer = lpsolve55.make_lp(0, NumCols)
        Dim ret As lpsolve55.lpsolve_return
        Dim ElemCount As Short

        If lp = 0 Then
            optMess = "Can't construct a new model"
            Return optMess
        ElseIf ret = 0 Then
            ' ret has not been assigned yet and still holds its default of zero, so the model is
            ' built whenever make_lp succeeded.
            Dim ColIndex As Integer = 0
            Dim NCname As String = ""
            ' Columns 1 to n are the feeds, named through GetFeedName so printed models show feed
            ' names.
            For F = 0 To FeedIDs.Count - 1
                ColIndex += 1
                lpsolve55.set_col_name(lp, ColIndex, GetFeedName(FeedIDs(F)))
            Next
            MiCmFirstCol = ColIndex
            ' Each row gets two adjacent columns with its name, the below-minimum slack and the
            ' above-maximum slack; NCs_Names mirrors them so slack k maps to name k.
            For FC = 0 To NCs.Count - 1
                ColIndex += 1
                NCname = NCs(FC).Name
                NCs_Names.Add(NCname)
                lpsolve55.set_col_name(lp, ColIndex, NCname)
                ColIndex += 1
                NCname = NCs(FC).Name
                NCs_Names.Add(NCname)
                lpsolve55.set_col_name(lp, ColIndex, NCname)
            Next
            ' Equals n + 2m - 1, the last slack column counted from zero.
            NCFirstCol = ColIndex - 1
            'I'm getting rid of the constraints that allow a single Mineral and Composite feed to be used
            'to provide a set amount of Ca, P, Flavor, or Yeast. Before they got 1 added to AF_amt and then
            'times the NC value. That hardly ever happen.
            'That's the AF_Amounts variables. The 2nd variable is the deviations from the violated constraints.
            Dim colno() As Integer = New Integer(NumCols - 1) {}
            ' Working arrays sized to the column count; one row holds its feed coefficients plus
            ' 2m slack entries, which fits as long as a row has no more coefficients than there
            ' are feed columns.
            Dim row() As Double = New Double(NumCols - 1) {}
            Dim collast() As Integer = New Integer(NumCols - 1) {}
            Dim rowLast() As Double = New Double(NumCols - 1) {}
            Dim sensObjFrom() As Double = New Double(NumCols - 1) {}
            Dim sensObjTill() As Double = New Double(NumCols - 1) {}
            Dim sensObjFromValue() As Double = New Double(NumCols - 1) {}
            Dim sensObjTillValue() As Double = New Double(NumCols - 1) {}
            ' Right-hand-side sensitivity covers every model row and then every column, so the
            ' size is 2m rows plus n + 2m columns.
            Dim sensDuals() As Double = New Double(NumCols + (NCs.Count * 2) - 1) {}
            Dim sensDualsFrom() As Double = New Double(NumCols + (NCs.Count * 2) - 1) {}
            Dim sensDualsTill() As Double = New Double(NumCols + (NCs.Count * 2) - 1) {}

            ' Row-entry mode stays on while the bounds and constraint rows are added and is
            ' switched off before the objective is set.
            lpsolve55.set_add_rowmode(lp, True)
            'Set min/max values for feeds. 
            'No. of columns and length of column lower_values has to be the same as the no. of feeds.
            For FC_LB = 0 To Feed_LBs.Count - 1
                ' Lower bounds of zero or below are skipped, so those columns keep lp_solve's
                ' default lower bound of zero.
                If Feed_LBs(FC_LB) > 0 Then
                    lpsolve55.set_lowbo(lp, FC_LB + 1, Feed_LBs(FC_LB))
                End If
            Next
            'No. of columns and length of column upper_values has to be the same as the no. of feeds.
            For FC_UB = 0 To Feed_UBs.Count - 1
                ' Upper bounds are always applied, so a bound of zero keeps that feed out. Slack
                ' columns get no bounds here and stay non-negative with no upper limit.
                lpsolve55.set_upbo(lp, FC_UB + 1, Feed_UBs(FC_UB))
            Next

            'First added constraint
            If NCs.Count > 0 Then
                ' Each entry of NCs adds exactly two model rows, in NCs order, so model rows 2i+1
                ' and 2i+2 are the lower and upper sides of NCs(i).
                For NC_LB1 = 0 To NCs.Count - 1
                    ElemCount = 0
                    ' Feed coefficients go to columns 1 to k in SelFds order; both arrays get the
                    ' same values because the lower and upper rows differ only in their slack
                    ' entries.
                    For BC = 0 To NCs(NC_LB1).Coefs.Count - 1
                        colno(ElemCount) = BC + 1
                        row(ElemCount) = NCs(NC_LB1).Coefs(BC)
                        collast(ElemCount) = BC + 1
                        rowLast(ElemCount) = NCs(NC_LB1).Coefs(BC)
                        ElemCount += 1
                    Next
                    'to remotely allow a condition whereby the composite ration when combined with
                    'amounts of the this particular mineral only can be goinf to exceed either end
                    'of the constraint on the mineral in the composite ration, we add two variables
                    'to represent the deviation from the constaints that must be fed to.
                    For NC_LB2 = 0 To NCs.Count - 1
                        ' Slack entries continue from the current element count, so their column
                        ' numbers are k+1 onward; they fall on the slack columns only when k
                        ' equals the feed count n.
                        colno(ElemCount) = ElemCount + 1 : collast(ElemCount) = ElemCount + 1
                        'if an AFamt variable contributes, for whatever reason, to the allowed violatiion
                        'of one of the constraints, then the other must shrink.
                        If NC_LB2 = NC_LB1 Then
                            ' In the lower row only this row's first slack gets +1, which lets the
                            ' sum fall short of RHS_LB by the slack. Example: RHS_LB 140 and a
                            ' feed sum of 130 need a slack of at least 10.
                            row(ElemCount) = 1 : rowLast(ElemCount) = 0
                        Else
                            row(ElemCount) = 0 : rowLast(ElemCount) = 0
                        End If
                        ElemCount += 1
                        colno(ElemCount) = ElemCount + 1 : collast(ElemCount) = ElemCount + 1
                        If NC_LB2 = NC_LB1 Then
                            ' In the upper row only this row's second slack gets -1, which lets
                            ' the sum exceed RHS_UB by the slack; the slacks of other rows are
                            ' written as explicit zeros.
                            row(ElemCount) = 0 : rowLast(ElemCount) = -1
                        Else
                            row(ElemCount) = 0 : rowLast(ElemCount) = 0
                        End If
                        ElemCount += 1
                    Next
                    ' Both rows pass the full element count k + 2m, so every slack column is
                    ' listed even where its coefficient is zero.
                    lpsolve55.add_constraintex(lp, ElemCount, row, colno, lpsolve55.lpsolve_constr_types.GE, NCs(NC_LB1).RHS_LB)
                    lpsolve55.add_constraintex(lp, ElemCount, rowLast, collast, lpsolve55.lpsolve_constr_types.LE, NCs(NC_LB1).RHS_UB)

                Next
            End If

            lpsolve55.set_add_rowmode(lp, False)

            'Set the objective function.
            ElemCount = 0
            ' The objective reuses the row and colno arrays: feed columns carry their cost and
            ' each slack column carries 100000, far above a typical feed cost. Example: a
            ' shortfall of 0.5 adds 50000 to the objective.
            For CF = 0 To Costs.Count - 1
                colno(ElemCount) = CF + 1
                row(ElemCount) = Costs(CF)
                ElemCount += 1
            Next
            For NCo = 0 To NCs.Count - 1
                ' Costs.Count equals n after validation, so these entries land exactly on columns
                ' n+1 through n+2m.
                colno(ElemCount) = ElemCount + 1
                row(ElemCount) = 100000
                ElemCount += 1
                colno(ElemCount) = ElemCount + 1
                row(ElemCount) = 100000
                ElemCount += 1
            Next
            'Set the values of the objective function
            If Not lpsolve55.set_obj_fnex(lp, ElemCount, row, colno) Then
                ' A rejected objective frees the model and returns before any solve.
                optMess = "Model is degenerative"
                lpsolve55.delete_lp(lp)
                Return optMess
            Else
                ' The solver minimizes total cost plus slack penalties.
                lpsolve55.set_minim(lp)
                ' The output file is switched between the two prints, so the model and the duals
                ' each go to their own file in the application directory.
                lpsolve55.set_outputfile(lp, My.Application.Info.DirectoryPath & "\MixOptResults.txt")
                ret = lpsolve55.solve(lp)
                ' print_lp writes the model definition into the file set just before the solve.
                lpsolve55.print_lp(lp)
                lpsolve55.set_outputfile(lp, My.Application.Info.DirectoryPath & "\MixOptResults_duals.txt")
                lpsolve55.print_duals(lp)
                ' Zero is the optimal status and goes on to read results; the five listed positive
                ' statuses free the model and return their status name.
                If ret > 0 Then
                    Select Case ret
                        Case lpsolve55.lpsolve_return.SUBOPTIMAL : lpsolve55.delete_lp(lp) : Return "SUBOPTIMAL"
                        Case lpsolve55.lpsolve_return.INFEASIBLE : lpsolve55.delete_lp(lp) : Return "INFEASIBLE"
                        Case lpsolve55.lpsolve_return.UNBOUNDED : lpsolve55.delete_lp(lp) : Return "UNBOUNDED"
                        Case lpsolve55.lpsolve_return.DEGENERATE : lpsolve55.delete_lp(lp) : Return "DEGENERATE"
                        Case lpsolve55.lpsolve_return.NUMFAILURE : lpsolve55.delete_lp(lp) : Return "NUMFAILURE"
                    End Select
                End If
                ' The ByRef lists are replaced with new ones, so the caller's variables end up
                ' pointing at lists filled here.
                AFamts = New List(Of Single)
                ObjFrom = New List(Of Single)
                ObjTill = New List(Of Single)
                ObjFromVal = New List(Of Single)
                ObjTillVal = New List(Of Single)
                Duals = New List(Of Single)
                DualsFrom = New List(Of Single)
                DualsTill = New List(Of Single)

                ' Solved column values overwrite the row array, which is long enough for all n +
                ' 2m columns.
                lpsolve55.get_variables(lp, row)
                ' Objective sensitivity gives, per column, the cost-coefficient limits and related
                ' objective values reported by lp_solve.
                lpsolve55.get_sensitivity_objex(lp, sensObjFrom, sensObjTill, sensObjFromValue, sensObjTillValue)
                ' Duals are reported for every row first and then every column, matching the sizes
                ' chosen for these arrays.
                lpsolve55.get_sensitivity_rhs(lp, sensDuals, sensDualsFrom, sensDualsTill)

                ' AFamts receives every column value, feeds first and slacks after, together with
                ' the per-column objective sensitivity.
                For AF = 1 To (NumCols)
                    AFamts.Add(row(AF - 1))
                    ObjFrom.Add(sensObjFrom(AF - 1))
                    ObjTill.Add(sensObjTill(AF - 1))
                    ObjFromVal.Add(sensObjFromValue(AF - 1))
                    ObjTillVal.Add(sensObjTillValue(AF - 1))
                Next

                'rows ~ A cost row and one for each nutrient constraint row (2 to 24 inclusive)

                For Du = 0 To sensDuals.Length - 1
                    Duals.Add(sensDuals(Du))
                    DualsFrom.Add(sensDualsFrom(Du))
                    DualsTill.Add(sensDualsTill(Du))
                Next

                'Below is to check the results of the optimization.
                'This can be commented out since it's checked again outside of this
                'function.
                Dim AFVar As Integer = 0
                ' The message begins with a localized heading and gains one line per positive
                ' slack column.
                Dim InfeasibleMsg As String = RM.GetString("LO_InfeasibleMsg") & " " & vbCrLf
                ' Only the slack columns are scanned, and any positive value counts, however
                ' small; since both slacks of a row share its name, a listed name tells which row
                ' was missed but not on which side.
                For NCA = MiCmFirstCol To NCFirstCol
                    If AFamts(NCA) > 0 Then
                        InfeasibleMsg &= vbCrLf & NCs_Names((NCA - MiCmFirstCol))
                        AFVar += 1
                    End If
                Next
                ' Any listed slack returns the message, which makes Get_Opt_Mix return Nothing.
                ' Otherwise the 2m slack entries starting at position n are removed, leaving one
                ' amount per FeedIDs entry; example: 3 feeds and 2 rows shrink 7 values to 3.
                If AFVar > 0 Then
                    lpsolve55.delete_lp(lp)
                    Return InfeasibleMsg
                Else

                    'Remove added variables to the results like the constraint deviations
                    'that helped meet the constraints.
                    AFamts.RemoveRange(MiCmFirstCol, NCs.Count * 2)
                    row = Nothing : colno = Nothing : sensObjFrom = Nothing : sensObjTill = Nothing : sensObjFromValue = Nothing : sensObjTillValue = Nothing
                    sensDuals = Nothing : sensDualsFrom = Nothing : sensDualsTill = Nothing

                    ' Any exception from freeing the model is swallowed so the success text is
                    ' still returned.
                    Try
                        lpsolve55.delete_lp(lp)
                    Catch ex As Exception

                    End Try
                    Return "OPTIMAL SOLUTION FOUND"

                End If

            End If
        End If
    End Function
    ''' <summary>
    ''' Builds one MixOpt_FC per mix feed in Mix.Feeds order, reading each stored constraint by feed
    ''' ID through Mix.OptFCs. Cost is WorkingPrice divided by 1000, and both bounds are divided by
    ''' the DM fraction. Example: MinVal 10 and MaxVal 30 with DM 50 become 20 and 60.
    ''' </summary>
    Public Function Get_MixOpt_FCs(ByVal Mix As Cattle_Class_Library.clsComposite) As List(Of MixOpt_FC)
        Dim MixOpt_FCs As New List(Of MixOpt_FC)
        If Mix.Feeds.Count > 0 Then
            For FC = 0 To Mix.Feeds.Count - 1
                Dim FeedID As String = Mix.FeedID(FC)
                ' The stored constraint is looked up by ID, while the list it goes into stays in
                ' feed-position order.
                Dim MF As Cattle_Class_Library.MixFeedConstraint = Mix.OptFCs(FeedID)
                With MF
                    Dim Feed_MixOpt_FC As New MixOpt_FC
                    With Feed_MixOpt_FC
                        .FeedID = FeedID
                        .Selected = MF.Selected
                        Dim FeedDM As Single
                        If TypeOf Mix.Feeds(FC) Is Cattle_Class_Library.clsFeed Then
                            ' Any item that is not a clsFeed is cast to clsComposite, so an item
                            ' of another type throws an InvalidCastException here.
                            .Cost = CType(Mix.Feeds(FC), Cattle_Class_Library.clsFeed).WorkingPrice / 1000
                            FeedDM = CType(Mix.Feeds(FC), Cattle_Class_Library.clsFeed).DM
                        Else
                            .Cost = CType(Mix.Feeds(FC), Cattle_Class_Library.clsComposite).WorkingPrice / 1000
                            FeedDM = CType(Mix.Feeds(FC), Cattle_Class_Library.clsComposite).DM
                        End If
                        .Min = MF.MinVal / (FeedDM / 100)
                        .Max = MF.MaxVal / (FeedDM / 100)
                    End With
                    MixOpt_FCs.Add(Feed_MixOpt_FC)
                End With
            Next
        End If
        Return MixOpt_FCs
    End Function
    ''' <summary>
    ''' Collects the bounds, including the safe minimum and maximum, of each output that is both
    ''' Visible and InOpt, skipping the output named exactly Price.
    ''' </summary>
    Public Function Get_MixOpt_NCs(ByVal M As Cattle_Class_Library.clsComposite) As List(Of MixOpt_NC)
        Dim MixOpt_NCs As New List(Of MixOpt_NC)
        If M.MixOutputs.Count > 0 Then
            For MO = 0 To M.MixOutputs.Count - 1
                If M.MixOutputs(MO).Visible And M.MixOutputs(MO).InOpt Then
                    Dim Output As String = M.MixOutputs(MO).Output
                    If Output <> "Price" Then
                        MixOpt_NCs.Add(New_NC(M, M.MixOutputs(MO).Output, M.MixOutputs(MO).MinVal, M.MixOutputs(MO).MaxVal, M.MixOutputs(MO).SafeMinVal, M.MixOutputs(MO).SafeMaxVal))
                    End If
                End If
            Next
        End If

        Return MixOpt_NCs
    End Function

    ''' <summary>
    ''' Copies the five values into a new MixOpt_NC; the mix argument is not read.
    ''' </summary>
    Public Function New_NC(ByVal M As Cattle_Class_Library.clsComposite, ByVal Name As String, ByVal MinVal As Double, ByVal MaxVal As Double, ByVal SafeMinVal As Double, ByVal SafeMaxVal As Double) As MixOpt_NC
        New_NC = New MixOpt_NC With {.Name = Name, .Min = MinVal, .Max = MaxVal, .SafeMin = SafeMinVal, .SafeMax = SafeMaxVal}
    End Function
    ''' <summary>
    ''' Copies the five values into a new linMixFC.
    ''' </summary>
    Public Function New_linMixFC(ByVal FeedID As String,
                                 ByVal Selected As Boolean,
                                 ByVal Cost As Single,
                                 ByVal Min As Single,
                                 ByVal Max As Single) As linMixFC
        New_linMixFC = New linMixFC With {.FeedID = FeedID, .Selected = Selected, .Cost = Cost, .Min = Min, .Max = Max}
    End Function

    ''' <summary>
    ''' Builds one constraint row for output MO: one coefficient per item of SelFds in the same
    ''' order, and right-hand sides multiplied by the total-amount bounds so that a percentage limit
    ''' becomes an amount limit.
    ''' </summary>
    Public Function Get_Mix_Nutrient_Constraint_Row(ByVal Comp As Cattle_Class_Library.clsComposite, ByVal MO As Cattle_Class_Library.MixOutput, ByVal SelFds As ArrayList, ByVal Min_AFamt As Single, ByVal Max_AFamt As Single) As MixNutrientConstraint
        Dim NC As New MixNutrientConstraint(MO.Output)
        ' An empty SelFds gives a row with no coefficients that still carries its bounds.
        If SelFds.Count > 0 Then
            For F = 0 To SelFds.Count - 1
                NC.Coefs.Add(Get_Mix_Nutrient_Coefficient(Comp, MO.Output, SelFds(F)))
            Next
        End If
        ' DCAD outputs take MinVal and MaxVal unscaled because their coefficients are not divided
        ' by 100; every other output is treated as a percentage. Example: CP between 14 and 16
        ' with both amounts at 1000 gives 140 and 160, while a DCAD1 minimum of 20 gives 20000.
        Select Case MO.Output
            Case "DCAD1", "DCAD2"
                NC.RHS_LB = MO.MinVal * Min_AFamt : NC.RHS_UB = MO.MaxVal * Max_AFamt
            Case Else
                NC.RHS_LB = MO.MinVal / 100 * Min_AFamt : NC.RHS_UB = MO.MaxVal / 100 * Max_AFamt
        End Select
        Return NC
    End Function
    ''' <summary>
    ''' Returns how much of Output one as-fed unit of OptFd supplies, used as that item's column
    ''' coefficient. Most cases are the item's value divided by 100 times its DM fraction; some
    ''' multiply in a second percentage, such as SP by CP or C16_0 by TFA_DM. OptFd must be a
    ''' clsFeed or a clsComposite.
    ''' </summary>
    Public Function Get_Mix_Nutrient_Coefficient(ByVal Mix As Cattle_Class_Library.clsComposite, ByVal Output As String, ByVal OptFd As Object) As Single
        Dim Feed As Cattle_Class_Library.clsFeed, CmpFd As Cattle_Class_Library.clsComposite, IsComp As Boolean
        Dim retValue As Single = 0, OptFd_WorkingDM As Single
        ' Anything that is not a clsFeed is handled as a composite, and OptFd_WorkingDM is the DM
        ' of whichever object was passed.
        If TypeOf OptFd Is Cattle_Class_Library.clsFeed Then
            Feed = OptFd : Dim FeedID As String = CType(OptFd, Cattle_Class_Library.clsFeed).ID : IsComp = False : OptFd_WorkingDM = Feed.DM
        Else
            CmpFd = OptFd : Dim FeedID As String = CType(OptFd, Cattle_Class_Library.clsComposite).ID : IsComp = True : OptFd_WorkingDM = CmpFd.DM
        End If

        If Not IsComp Then
            ' For a feed, an output name with no matching Case returns -999; for a composite the
            ' same situation returns the initial 0.
            retValue = -999
            Select Case Output
                ' Price and DM are plain divisions with no DM factor.
                Case "Price" : retValue = Feed.WorkingPrice / 100
                Case "DM" : retValue = Feed.DM / 100
                Case "Conc" : retValue = (Feed.Conc / 100) * (OptFd_WorkingDM / 100)
                Case "Forage" : retValue = (Feed.Forage / 100) * (OptFd_WorkingDM / 100)
                ' Example: CP 20 with DM 88 gives 0.2 * 0.88 = 0.176 per as-fed unit.
                Case "CP" : retValue = (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                ' Example: SP 30, CP 20 and DM 88 give 0.3 * 0.2 * 0.88 = 0.0528.
                Case "SP" : retValue = (Feed.SP / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                ' NPN multiplies three percentages in a row; NH3_DM on the next line uses the same
                ' formula.
                Case "NPN" : retValue = (Feed.NPN / 100) * (Feed.SP / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "NH3_DM" : retValue = (Feed.NPN / 100) * (Feed.SP / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "ADIP" : retValue = (Feed.ADIP / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "ADIP_DM" : retValue = (Feed.ADIP_DM / 100) * (OptFd_WorkingDM / 100)
                Case "NDIP" : retValue = (Feed.NDIP / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "NDIP_DM" : retValue = (Feed.NDIP_DM / 100) * (OptFd_WorkingDM / 100)
                Case "NFC" : retValue = (Feed.NFC / 100) * (OptFd_WorkingDM / 100)
                Case "Acetic" : retValue = (Feed.Acetic / 100) * (OptFd_WorkingDM / 100)
                Case "Propionic" : retValue = (Feed.Propionic / 100) * (OptFd_WorkingDM / 100)
                Case "Butyric" : retValue = (Feed.Butyric / 100) * (OptFd_WorkingDM / 100)
                Case "Lactic" : retValue = (Feed.Lactic / 100) * (OptFd_WorkingDM / 100)
                Case "OtherOas" : retValue = (Feed.OtherOas / 100) * (OptFd_WorkingDM / 100)
                Case "Sugar" : retValue = (Feed.Sugar / 100) * (OptFd_WorkingDM / 100)
                Case "Starch" : retValue = (Feed.Starch / 100) * (OptFd_WorkingDM / 100)
                Case "SolFiber" : retValue = (Feed.SolFiber / 100) * (OptFd_WorkingDM / 100)
                Case "ADF" : retValue = (Feed.ADF / 100) * (OptFd_WorkingDM / 100)
                Case "NDF" : retValue = (Feed.NDF / 100) * (OptFd_WorkingDM / 100)
                ' peNDF and Lignin are scaled through NDF as the second percentage.
                Case "peNDF" : retValue = (Feed.peNDF / 100) * (Feed.NDF / 100) * (OptFd_WorkingDM / 100)
                Case "Lignin" : retValue = (Feed.Lignin / 100) * (Feed.NDF / 100) * (OptFd_WorkingDM / 100)
                Case "Lignin_DM" : retValue = (Feed.Lignin_DM / 100) * (OptFd_WorkingDM / 100)
                Case "Ash" : retValue = (Feed.Ash / 100) * (OptFd_WorkingDM / 100)
                Case "Met" : retValue = (Feed.Met / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Lys" : retValue = (Feed.Lys / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Arg" : retValue = (Feed.Arg / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Thr" : retValue = (Feed.Thr / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Leu" : retValue = (Feed.Leu / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Ile" : retValue = (Feed.Ile / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Val" : retValue = (Feed.Val / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "His" : retValue = (Feed.His / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Phe" : retValue = (Feed.Phe / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Trp" : retValue = (Feed.Trp / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Leucine" : retValue = (Feed.Leucine / 100) * (OptFd_WorkingDM / 100)
                Case "Isoleucine" : retValue = (Feed.Isoleucine / 100) * (OptFd_WorkingDM / 100)
                Case "Valine" : retValue = (Feed.Valine / 100) * (OptFd_WorkingDM / 100)
                Case "EE" : retValue = (Feed.EE / 100) * (OptFd_WorkingDM / 100)
                ' TFA_EE is scaled through EE as the second percentage.
                Case "TFA_EE" : retValue = (Feed.TFA_EE / 100) * (Feed.EE / 100) * (OptFd_WorkingDM / 100)
                Case "TFA_DM" : retValue = (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "Glycerol" : retValue = (Feed.Glycerol / 100) * (OptFd_WorkingDM / 100)
                Case "Pigment" : retValue = (Feed.Pigment / 100) * (OptFd_WorkingDM / 100)
                ' Fatty-acid cases scale through TFA_DM. Example: C16_0 25, TFA_DM 4 and DM 90
                ' give 0.25 * 0.04 * 0.9 = 0.009.
                Case "C12_0" : retValue = (Feed.C12_0 / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C14_0" : retValue = (Feed.C14_0 / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C16_0" : retValue = (Feed.C16_0 / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C16_1" : retValue = (Feed.C16_1 / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_0" : retValue = (Feed.C18_0 / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_1_Trans" : retValue = (Feed.C18_1_Trans / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_1_Cis" : retValue = (Feed.C18_1_Cis / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_2" : retValue = (Feed.C18_2 / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_3" : retValue = (Feed.C18_3 / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "OtherLipid" : retValue = (Feed.OtherLipid / 100) * (Feed.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "NEl_3X" : retValue = (Feed.NEl_3X / 100) * (OptFd_WorkingDM / 100)
                Case "Ca" : retValue = (Feed.Ca / 100) * (OptFd_WorkingDM / 100)
                Case "P" : retValue = (Feed.P / 100) * (OptFd_WorkingDM / 100)
                Case "Mg" : retValue = (Feed.Mg / 100) * (OptFd_WorkingDM / 100)
                Case "K" : retValue = (Feed.K / 100) * (OptFd_WorkingDM / 100)
                Case "S" : retValue = (Feed.S / 100) * (OptFd_WorkingDM / 100)
                Case "Na" : retValue = (Feed.Na / 100) * (OptFd_WorkingDM / 100)
                Case "Cl" : retValue = (Feed.Cl / 100) * (OptFd_WorkingDM / 100)
                Case "Fe" : retValue = (Feed.Fe / 100) * (OptFd_WorkingDM / 100)
                Case "Zn" : retValue = (Feed.Zn / 100) * (OptFd_WorkingDM / 100)
                Case "Cu" : retValue = (Feed.Cu / 100) * (OptFd_WorkingDM / 100)
                Case "Mn" : retValue = (Feed.Mn / 100) * (OptFd_WorkingDM / 100)
                Case "Se" : retValue = (Feed.Se / 100) * (OptFd_WorkingDM / 100)
                Case "Co" : retValue = (Feed.Co / 100) * (OptFd_WorkingDM / 100)
                Case "I" : retValue = (Feed.I / 100) * (OptFd_WorkingDM / 100)
                Case "VitA" : retValue = (Feed.VitA / 100) * (OptFd_WorkingDM / 100)
                Case "VitD" : retValue = (Feed.VitD / 100) * (OptFd_WorkingDM / 100)
                Case "VitE" : retValue = (Feed.VitE / 100) * (OptFd_WorkingDM / 100)
                Case "Monensin" : retValue = (Feed.Monensin / 100) * (OptFd_WorkingDM / 100)
                Case "Lasalocid" : retValue = (Feed.Lasalocid / 100) * (OptFd_WorkingDM / 100)
                Case "Decoquinate" : retValue = (Feed.Decoquinate / 100) * (OptFd_WorkingDM / 100)
                Case "Yeast" : retValue = (Feed.Yeast / 100) * (OptFd_WorkingDM / 100)
                Case "Beta_Agonist" : retValue = (Feed.Beta_Agonist / 100) * (OptFd_WorkingDM / 100)
                Case "Virginiamycin" : retValue = (Feed.Virginiamycin / 100) * (OptFd_WorkingDM / 100)
                Case "Aureomycin" : retValue = (Feed.Aureomycin / 100) * (OptFd_WorkingDM / 100)
                Case "Chlortetracycline" : retValue = (Feed.Chlortetracycline / 100) * (OptFd_WorkingDM / 100)
                Case "Oxytetracycline" : retValue = (Feed.Oxytetracycline / 100) * (OptFd_WorkingDM / 100)
                Case "Salinomycin" : retValue = (Feed.Salinomycin / 100) * (OptFd_WorkingDM / 100)
                Case "Zinc_Bacitracin" : retValue = (Feed.Zinc_Bacitracin / 100) * (OptFd_WorkingDM / 100)
                Case "Niacin" : retValue = (Feed.Niacin / 100) * (OptFd_WorkingDM / 100)
                Case "Biotin" : retValue = (Feed.Biotin / 100) * (OptFd_WorkingDM / 100)
                Case "Choline" : retValue = (Feed.Choline / 100) * (OptFd_WorkingDM / 100)
                Case "Chromium" : retValue = (Feed.Chromium / 100) * (OptFd_WorkingDM / 100)
                ' Organic mineral cases scale through the matching total mineral value.
                Case "Org_Chromium" : retValue = (Feed.Org_Chromium / 100) * (Feed.Chromium / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Zinc" : retValue = (Feed.Org_Zinc / 100) * (Feed.Zn / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Copper" : retValue = (Feed.Org_Copper / 100) * (Feed.Cu / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Manganese" : retValue = (Feed.Org_Manganese / 100) * (Feed.Mn / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Selenium" : retValue = (Feed.Org_Selenium / 100) * (Feed.Se / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Cobalt" : retValue = (Feed.Org_Cobalt / 100) * (Feed.Co / 100) * (OptFd_WorkingDM / 100)
                Case "Enzymes" : retValue = (Feed.Enzymes / 100) * (OptFd_WorkingDM / 100)
                Case "Toxin_Binders" : retValue = (Feed.Toxin_Binders / 100) * (OptFd_WorkingDM / 100)
                Case "Flavor" : retValue = (Feed.Flavor / 100) * (OptFd_WorkingDM / 100)
                ' DCAD1 weights the mineral values without dividing them by 100, which is why its
                ' row bounds skip the division too. Example: Na 0.2, K 1.0, Cl 0.3 and S 0.2 give
                ' 87 + 256 - (84.6 + 124.8) = 133.6, and DM 90 makes it 120.24.
                Case "DCAD1" : retValue = (435 * Feed.Na + 256 * Feed.K - (282 * Feed.Cl + 624 * Feed.S)) * (OptFd_WorkingDM / 100)
                ' DCAD2 adds Ca and Mg with positive weights and P with a negative one, and uses a
                ' smaller S weight than DCAD1.
                Case "DCAD2" : retValue = (75.0 * Feed.Ca + 123.45 * Feed.Mg + 435 * Feed.Na + 256 * Feed.K - (282 * Feed.Cl + 374.4 * Feed.S + 484.0 * Feed.P)) * (OptFd_WorkingDM / 100)
                Case "Inputted_DCAD1" : retValue = (Feed.Inputted_DCAD1 / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_DCAD2" : retValue = (Feed.Inputted_DCAD2 / 100) * (OptFd_WorkingDM / 100)
                Case "Ca_Added" : retValue = (Feed.Ca_Added / 100) * (OptFd_WorkingDM / 100)
                Case "P_Added" : retValue = (Feed.P_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Mg_Added" : retValue = (Feed.Mg_Added / 100) * (OptFd_WorkingDM / 100)
                Case "K_Added" : retValue = (Feed.K_Added / 100) * (OptFd_WorkingDM / 100)
                Case "S_Added" : retValue = (Feed.S_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Na_Added" : retValue = (Feed.Na_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Cl_Added" : retValue = (Feed.Cl_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Fe_Added" : retValue = (Feed.Fe_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Zn_Added" : retValue = (Feed.Zn_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Cu_Added" : retValue = (Feed.Cu_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Mn_Added" : retValue = (Feed.Mn_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Se_Added" : retValue = (Feed.Se_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Co_Added" : retValue = (Feed.Co_Added / 100) * (OptFd_WorkingDM / 100)
                Case "I_Added" : retValue = (Feed.I_Added / 100) * (OptFd_WorkingDM / 100)
                Case "VitA_Added" : retValue = (Feed.VitA_Added / 100) * (OptFd_WorkingDM / 100)
                Case "VitD_Added" : retValue = (Feed.VitD_Added / 100) * (OptFd_WorkingDM / 100)
                Case "VitE_Added" : retValue = (Feed.VitE_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Niacin_Added" : retValue = (Feed.Niacin_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Choline_Added" : retValue = (Feed.Choline_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_RUP" : retValue = (Feed.Inputted_RUP / 100) * (OptFd_WorkingDM / 100)
                Case "Urea" : retValue = (Feed.Urea / 100) * (OptFd_WorkingDM / 100)
                Case "Vegetable_Fat" : retValue = (Feed.Vegetable_Fat / 100) * (Feed.EE / 100) * (OptFd_WorkingDM / 100)
                Case "Animal_Protein" : retValue = (Feed.Animal_Protein / 100) * (Feed.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_NEg" : retValue = (Feed.Inputted_NEg / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_NEm" : retValue = (Feed.Inputted_NEm / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_TDN" : retValue = (Feed.Inputted_TDN / 100) * (OptFd_WorkingDM / 100)
                Case "Salt" : retValue = (Feed.Salt / 100) * (OptFd_WorkingDM / 100)
                Case "Organic_Fe" : retValue = (Feed.Organic_Fe / 100) * (Feed.Fe / 100) * (OptFd_WorkingDM / 100)
                Case "Carotene" : retValue = (Feed.Carotene / 100) * (OptFd_WorkingDM / 100)
                Case "Beta_Carotene" : retValue = (Feed.Beta_Carotene / 100) * (OptFd_WorkingDM / 100)
                Case "Thiamine" : retValue = (Feed.Thiamine / 100) * (OptFd_WorkingDM / 100)
                Case "Amprolium" : retValue = (Feed.Amprolium / 100) * (OptFd_WorkingDM / 100)
                Case "Bambermycin" : retValue = (Feed.Bambermycin / 100) * (OptFd_WorkingDM / 100)
                Case "Fenbendazole" : retValue = (Feed.Fenbendazole / 100) * (OptFd_WorkingDM / 100)
                Case "MGA" : retValue = (Feed.MGA / 100) * (OptFd_WorkingDM / 100)
                Case "Neomycin_Base" : retValue = (Feed.Neomycin_Base / 100) * (OptFd_WorkingDM / 100)
                Case "Rabon" : retValue = (Feed.Rabon / 100) * (OptFd_WorkingDM / 100)
                Case "Rumatel" : retValue = (Feed.Rumatel / 100) * (OptFd_WorkingDM / 100)
                Case "Tylosin" : retValue = (Feed.Tylosin / 100) * (OptFd_WorkingDM / 100)
                Case "Tilmicosin" : retValue = (Feed.Tilmicosin / 100) * (OptFd_WorkingDM / 100)
                Case "EDDI" : retValue = (Feed.EDDI / 100) * (OptFd_WorkingDM / 100)
                Case "Altosid" : retValue = (Feed.Altosid / 100) * (OptFd_WorkingDM / 100)
                Case "Clarifly" : retValue = (Feed.Clarifly / 100) * (OptFd_WorkingDM / 100)
                Case "Zilpaterol" : retValue = (Feed.Zilpaterol / 100) * (OptFd_WorkingDM / 100)
                Case "Natural_Vit_E" : retValue = (Feed.Natural_Vit_E / 100) * (Feed.VitE / 100) * (OptFd_WorkingDM / 100)
                Case "TSI" : retValue = (Feed.TSI / 100) * (OptFd_WorkingDM / 100)
                Case "Gosypol" : retValue = (Feed.Gosypol / 100) * (OptFd_WorkingDM / 100)
                Case "DHA" : retValue = (Feed.DHA / 100) * (OptFd_WorkingDM / 100)
                Case "EPA" : retValue = (Feed.EPA / 100) * (OptFd_WorkingDM / 100)
                Case "Molybdenum" : retValue = (Feed.Molybdenum / 100) * (OptFd_WorkingDM / 100)
                Case "Aflatoxin_B1" : retValue = (Feed.Aflatoxin_B1 / 100) * (OptFd_WorkingDM / 100)
                Case "Aflatoxin_B2" : retValue = (Feed.Aflatoxin_B2 / 100) * (OptFd_WorkingDM / 100)
                Case "Aflatoxin_G1" : retValue = (Feed.Aflatoxin_G1 / 100) * (OptFd_WorkingDM / 100)
                Case "Aflatoxin_G2" : retValue = (Feed.Aflatoxin_G2 / 100) * (OptFd_WorkingDM / 100)
                Case "Vomitoxin" : retValue = (Feed.Vomitoxin / 100) * (OptFd_WorkingDM / 100)
                Case "DON_3_Acetyl" : retValue = (Feed.DON_3_Acetyl / 100) * (OptFd_WorkingDM / 100)
                Case "DON_15_Acetyl" : retValue = (Feed.DON_15_Acetyl / 100) * (OptFd_WorkingDM / 100)
                Case "Zearalenone" : retValue = (Feed.Zearalenone / 100) * (OptFd_WorkingDM / 100)
                Case "Ochratoxin" : retValue = (Feed.Ochratoxin / 100) * (OptFd_WorkingDM / 100)
                Case "T2" : retValue = (Feed.T2 / 100) * (OptFd_WorkingDM / 100)
                Case "Fumonisin_B1" : retValue = (Feed.Fumonisin_B1 / 100) * (OptFd_WorkingDM / 100)
                Case "Fumonisin_B2" : retValue = (Feed.Fumonisin_B2 / 100) * (OptFd_WorkingDM / 100)
                Case "Fumonisin_B3" : retValue = (Feed.Fumonisin_B3 / 100) * (OptFd_WorkingDM / 100)
                Case "Mold" : retValue = (Feed.Mold / 100) * (OptFd_WorkingDM / 100)
                Case "Ergot" : retValue = (Feed.Ergot / 100) * (OptFd_WorkingDM / 100)
                Case "Slaframine" : retValue = (Feed.Slaframine / 100) * (OptFd_WorkingDM / 100)
                Case "Patulin" : retValue = (Feed.Patulin / 100) * (OptFd_WorkingDM / 100)
                Case "Citrinin" : retValue = (Feed.Citrinin / 100) * (OptFd_WorkingDM / 100)
                Case "P_Avail" : retValue = (Feed.P_Avail / 100) * (OptFd_WorkingDM / 100)
                Case "uNDF" : retValue = (Feed.uNDF / 100) * (OptFd_WorkingDM / 100)
                ' For a feed, CHO_C is the value divided by 100 with no DM factor.
                Case "CHO_C" : retValue = (Feed.CHO_C / 100)
            End Select
        Else
            ' The composite cases read the same names from CmpFd; TFA_EE, Vegetable_Fat,
            ' Animal_Protein and Natural_Vit_E here use one percentage times the DM fraction.
            Select Case Output
                Case "Price" : retValue = CmpFd.WorkingPrice / 100
                Case "DM" : retValue = CmpFd.DM / 100
                Case "Conc" : retValue = (CmpFd.Conc / 100) * (OptFd_WorkingDM / 100)
                Case "Forage" : retValue = (CmpFd.Forage / 100) * (OptFd_WorkingDM / 100)
                Case "CP" : retValue = (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "SP" : retValue = (CmpFd.SP / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "NPN" : retValue = (CmpFd.NPN / 100) * (CmpFd.SP / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "NH3_DM" : retValue = (CmpFd.NPN / 100) * (CmpFd.SP / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "ADIP" : retValue = (CmpFd.ADIP / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "ADIP_DM" : retValue = (CmpFd.ADIP_DM / 100) * (OptFd_WorkingDM / 100)
                Case "NDIP" : retValue = (CmpFd.NDIP / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "NDIP_DM" : retValue = (CmpFd.NDIP_DM / 100) * (OptFd_WorkingDM / 100)
                Case "NFC" : retValue = (CmpFd.NFC / 100) * (OptFd_WorkingDM / 100)
                Case "Acetic" : retValue = (CmpFd.Acetic / 100) * (OptFd_WorkingDM / 100)
                Case "Propionic" : retValue = (CmpFd.Propionic / 100) * (OptFd_WorkingDM / 100)
                Case "Butyric" : retValue = (CmpFd.Butyric / 100) * (OptFd_WorkingDM / 100)
                Case "Lactic" : retValue = (CmpFd.Lactic / 100) * (OptFd_WorkingDM / 100)
                Case "OtherOas" : retValue = (CmpFd.OtherOas / 100) * (OptFd_WorkingDM / 100)
                Case "Sugar" : retValue = (CmpFd.Sugar / 100) * (OptFd_WorkingDM / 100)
                Case "Starch" : retValue = (CmpFd.Starch / 100) * (OptFd_WorkingDM / 100)
                Case "SolFiber" : retValue = (CmpFd.SolFiber / 100) * (OptFd_WorkingDM / 100)
                Case "ADF" : retValue = (CmpFd.ADF / 100) * (OptFd_WorkingDM / 100)
                Case "NDF" : retValue = (CmpFd.NDF / 100) * (OptFd_WorkingDM / 100)
                Case "peNDF" : retValue = (CmpFd.peNDF / 100) * (CmpFd.NDF / 100) * (OptFd_WorkingDM / 100)
                Case "Lignin" : retValue = (CmpFd.Lignin / 100) * (CmpFd.NDF / 100) * (OptFd_WorkingDM / 100)
                Case "Lignin_DM" : retValue = (CmpFd.Lignin_DM / 100) * (OptFd_WorkingDM / 100)
                Case "Ash" : retValue = (CmpFd.Ash / 100) * (OptFd_WorkingDM / 100)
                Case "Met" : retValue = (CmpFd.Met / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Lys" : retValue = (CmpFd.Lys / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Arg" : retValue = (CmpFd.Arg / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Thr" : retValue = (CmpFd.Thr / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Leu" : retValue = (CmpFd.Leu / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Ile" : retValue = (CmpFd.Ile / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Val" : retValue = (CmpFd.Val / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "His" : retValue = (CmpFd.His / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Phe" : retValue = (CmpFd.Phe / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Trp" : retValue = (CmpFd.Trp / 100) * (CmpFd.CP / 100) * (OptFd_WorkingDM / 100)
                Case "Leucine" : retValue = (CmpFd.Leucine / 100) * (OptFd_WorkingDM / 100)
                Case "Isoleucine" : retValue = (CmpFd.Isoleucine / 100) * (OptFd_WorkingDM / 100)
                Case "Valine" : retValue = (CmpFd.Valine / 100) * (OptFd_WorkingDM / 100)
                Case "EE" : retValue = (CmpFd.EE / 100) * (OptFd_WorkingDM / 100)
                Case "TFA_EE" : retValue = (CmpFd.TFA_EE / 100) * (OptFd_WorkingDM / 100)
                Case "TFA_DM" : retValue = (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "Glycerol" : retValue = (CmpFd.Glycerol / 100) * (OptFd_WorkingDM / 100)
                Case "Pigment" : retValue = (CmpFd.Pigment / 100) * (OptFd_WorkingDM / 100)
                Case "C12_0" : retValue = (CmpFd.C12_0 / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C14_0" : retValue = (CmpFd.C14_0 / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C16_0" : retValue = (CmpFd.C16_0 / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C16_1" : retValue = (CmpFd.C16_1 / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_0" : retValue = (CmpFd.C18_0 / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_1_Trans" : retValue = (CmpFd.C18_1_Trans / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_1_Cis" : retValue = (CmpFd.C18_1_Cis / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_2" : retValue = (CmpFd.C18_2 / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "C18_3" : retValue = (CmpFd.C18_3 / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "OtherLipid" : retValue = (CmpFd.OtherLipid / 100) * (CmpFd.TFA_DM / 100) * (OptFd_WorkingDM / 100)
                Case "NEl_3X" : retValue = (CmpFd.NEl_3X / 100) * (OptFd_WorkingDM / 100)
                Case "Ca" : retValue = (CmpFd.Ca / 100) * (OptFd_WorkingDM / 100)
                Case "P" : retValue = (CmpFd.P / 100) * (OptFd_WorkingDM / 100)
                Case "Mg" : retValue = (CmpFd.Mg / 100) * (OptFd_WorkingDM / 100)
                Case "K" : retValue = (CmpFd.K / 100) * (OptFd_WorkingDM / 100)
                Case "S" : retValue = (CmpFd.S / 100) * (OptFd_WorkingDM / 100)
                Case "Na" : retValue = (CmpFd.Na / 100) * (OptFd_WorkingDM / 100)
                Case "Cl" : retValue = (CmpFd.Cl / 100) * (OptFd_WorkingDM / 100)
                Case "Fe" : retValue = (CmpFd.Fe / 100) * (OptFd_WorkingDM / 100)
                Case "Zn" : retValue = (CmpFd.Zn / 100) * (OptFd_WorkingDM / 100)
                Case "Cu" : retValue = (CmpFd.Cu / 100) * (OptFd_WorkingDM / 100)
                Case "Mn" : retValue = (CmpFd.Mn / 100) * (OptFd_WorkingDM / 100)
                Case "Se" : retValue = (CmpFd.Se / 100) * (OptFd_WorkingDM / 100)
                Case "Co" : retValue = (CmpFd.Co / 100) * (OptFd_WorkingDM / 100)
                Case "I" : retValue = (CmpFd.I / 100) * (OptFd_WorkingDM / 100)
                Case "VitA" : retValue = (CmpFd.VitA / 100) * (OptFd_WorkingDM / 100)
                Case "VitD" : retValue = (CmpFd.VitD / 100) * (OptFd_WorkingDM / 100)
                Case "VitE" : retValue = (CmpFd.VitE / 100) * (OptFd_WorkingDM / 100)
                Case "Monensin" : retValue = (CmpFd.Monensin / 100) * (OptFd_WorkingDM / 100)
                Case "Lasalocid" : retValue = (CmpFd.Lasalocid / 100) * (OptFd_WorkingDM / 100)
                Case "Decoquinate" : retValue = (CmpFd.Decoquinate / 100) * (OptFd_WorkingDM / 100)
                Case "Yeast" : retValue = (CmpFd.Yeast / 100) * (OptFd_WorkingDM / 100)
                Case "Beta_Agonist" : retValue = (CmpFd.Beta_Agonist / 100) * (OptFd_WorkingDM / 100)
                Case "Virginiamycin" : retValue = (CmpFd.Virginiamycin / 100) * (OptFd_WorkingDM / 100)
                Case "Aureomycin" : retValue = (CmpFd.Aureomycin / 100) * (OptFd_WorkingDM / 100)
                Case "Chlortetracycline" : retValue = (CmpFd.Chlortetracycline / 100) * (OptFd_WorkingDM / 100)
                Case "Oxytetracycline" : retValue = (CmpFd.Oxytetracycline / 100) * (OptFd_WorkingDM / 100)
                Case "Salinomycin" : retValue = (CmpFd.Salinomycin / 100) * (OptFd_WorkingDM / 100)
                Case "Zinc_Bacitracin" : retValue = (CmpFd.Zinc_Bacitracin / 100) * (OptFd_WorkingDM / 100)
                Case "Niacin" : retValue = (CmpFd.Niacin / 100) * (OptFd_WorkingDM / 100)
                Case "Biotin" : retValue = (CmpFd.Biotin / 100) * (OptFd_WorkingDM / 100)
                Case "Choline" : retValue = (CmpFd.Choline / 100) * (OptFd_WorkingDM / 100)
                Case "Chromium" : retValue = (CmpFd.Chromium / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Chromium" : retValue = (CmpFd.Org_Chromium / 100) * (CmpFd.Chromium / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Zinc" : retValue = (CmpFd.Org_Zinc / 100) * (CmpFd.Zn / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Copper" : retValue = (CmpFd.Org_Copper / 100) * (CmpFd.Cu / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Manganese" : retValue = (CmpFd.Org_Manganese / 100) * (CmpFd.Mn / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Selenium" : retValue = (CmpFd.Org_Selenium / 100) * (CmpFd.Se / 100) * (OptFd_WorkingDM / 100)
                Case "Org_Cobalt" : retValue = (CmpFd.Org_Cobalt / 100) * (CmpFd.Co / 100) * (OptFd_WorkingDM / 100)
                Case "Enzymes" : retValue = (CmpFd.Enzymes / 100) * (OptFd_WorkingDM / 100)
                Case "Toxin_Binders" : retValue = (CmpFd.Toxin_Binders / 100) * (OptFd_WorkingDM / 100)
                Case "Flavor" : retValue = (CmpFd.Flavor / 100) * (OptFd_WorkingDM / 100)
                ' For a composite, as for a feed, each mineral value enters the weights directly.
                ' Example: Na 0.2 contributes 435 * 0.2 = 87 before the DM factor.
                Case "DCAD1" : retValue = ((435 * CmpFd.Na) + (256 * CmpFd.K) - ((282 * CmpFd.Cl) + (624 * CmpFd.S))) * (OptFd_WorkingDM / 100)
                ' Example: Ca 0.8, Mg 0.3, Na 0.2, K 1.0, Cl 0.3, S 0.2 and P 0.4 give 440.035 -
                ' 353.08 = 86.955 before the DM factor.
                Case "DCAD2" : retValue = ((75.0 * CmpFd.Ca) + (123.45 * CmpFd.Mg) + (435 * CmpFd.Na) + (256 * CmpFd.K) - ((282 * CmpFd.Cl) + (374.4 * CmpFd.S) + (484.0 * CmpFd.P))) * (OptFd_WorkingDM / 100)
                Case "Inputted_DCAD1" : retValue = (CmpFd.Inputted_DCAD1 / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_DCAD2" : retValue = (CmpFd.Inputted_DCAD2 / 100) * (OptFd_WorkingDM / 100)
                Case "Ca_Added" : retValue = (CmpFd.Ca_Added / 100) * (OptFd_WorkingDM / 100)
                Case "P_Added" : retValue = (CmpFd.P_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Mg_Added" : retValue = (CmpFd.Mg_Added / 100) * (OptFd_WorkingDM / 100)
                Case "K_Added" : retValue = (CmpFd.K_Added / 100) * (OptFd_WorkingDM / 100)
                Case "S_Added" : retValue = (CmpFd.S_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Na_Added" : retValue = (CmpFd.Na_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Cl_Added" : retValue = (CmpFd.Cl_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Fe_Added" : retValue = (CmpFd.Fe_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Zn_Added" : retValue = (CmpFd.Zn_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Cu_Added" : retValue = (CmpFd.Cu_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Mn_Added" : retValue = (CmpFd.Mn_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Se_Added" : retValue = (CmpFd.Se_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Co_Added" : retValue = (CmpFd.Co_Added / 100) * (OptFd_WorkingDM / 100)
                Case "I_Added" : retValue = (CmpFd.I_Added / 100) * (OptFd_WorkingDM / 100)
                Case "VitA_Added" : retValue = (CmpFd.VitA_Added / 100) * (OptFd_WorkingDM / 100)
                Case "VitD_Added" : retValue = (CmpFd.VitD_Added / 100) * (OptFd_WorkingDM / 100)
                Case "VitE_Added" : retValue = (CmpFd.VitE_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Niacin_Added" : retValue = (CmpFd.Niacin_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Choline_Added" : retValue = (CmpFd.Choline_Added / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_RUP" : retValue = (CmpFd.Inputted_RUP / 100) * (OptFd_WorkingDM / 100)
                Case "Urea" : retValue = (CmpFd.Urea / 100) * (OptFd_WorkingDM / 100)
                Case "Vegetable_Fat" : retValue = (CmpFd.Vegetable_Fat / 100) * (OptFd_WorkingDM / 100)
                Case "Animal_Protein" : retValue = (CmpFd.Animal_Protein / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_NEg" : retValue = (CmpFd.Inputted_NEg / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_NEm" : retValue = (CmpFd.Inputted_NEm / 100) * (OptFd_WorkingDM / 100)
                Case "Inputted_TDN" : retValue = (CmpFd.Inputted_TDN / 100) * (OptFd_WorkingDM / 100)
                Case "Salt" : retValue = (CmpFd.Salt / 100) * (OptFd_WorkingDM / 100)
                Case "Organic_Fe" : retValue = (CmpFd.Organic_Fe / 100) * (CmpFd.Fe / 100) * (OptFd_WorkingDM / 100)
                Case "Carotene" : retValue = (CmpFd.Carotene / 100) * (OptFd_WorkingDM / 100)
                Case "Beta_Carotene" : retValue = (CmpFd.Beta_Carotene / 100) * (OptFd_WorkingDM / 100)
                Case "Thiamine" : retValue = (CmpFd.Thiamine / 100) * (OptFd_WorkingDM / 100)
                Case "Amprolium" : retValue = (CmpFd.Amprolium / 100) * (OptFd_WorkingDM / 100)
                Case "Bambermycin" : retValue = (CmpFd.Bambermycin / 100) * (OptFd_WorkingDM / 100)
                Case "Fenbendazole" : retValue = (CmpFd.Fenbendazole / 100) * (OptFd_WorkingDM / 100)
                Case "MGA" : retValue = (CmpFd.MGA / 100) * (OptFd_WorkingDM / 100)
                Case "Neomycin_Base" : retValue = (CmpFd.Neomycin_Base / 100) * (OptFd_WorkingDM / 100)
                Case "Rabon" : retValue = (CmpFd.Rabon / 100) * (OptFd_WorkingDM / 100)
                Case "Rumatel" : retValue = (CmpFd.Rumatel / 100) * (OptFd_WorkingDM / 100)
                Case "Tylosin" : retValue = (CmpFd.Tylosin / 100) * (OptFd_WorkingDM / 100)
                Case "Tilmicosin" : retValue = (CmpFd.Tilmicosin / 100) * (OptFd_WorkingDM / 100)
                Case "EDDI" : retValue = (CmpFd.EDDI / 100) * (OptFd_WorkingDM / 100)
                Case "Altosid" : retValue = (CmpFd.Altosid / 100) * (OptFd_WorkingDM / 100)
                Case "Clarifly" : retValue = (CmpFd.Clarifly / 100) * (OptFd_WorkingDM / 100)
                Case "Zilpaterol" : retValue = (CmpFd.Zilpaterol / 100) * (OptFd_WorkingDM / 100)
                Case "Natural_Vit_E" : retValue = (CmpFd.Natural_Vit_E / 100) * (OptFd_WorkingDM / 100)
                Case "TSI" : retValue = (CmpFd.TSI / 100) * (OptFd_WorkingDM / 100)
                Case "Gosypol" : retValue = (CmpFd.Gosypol / 100) * (OptFd_WorkingDM / 100)
                Case "DHA" : retValue = (CmpFd.DHA / 100) * (OptFd_WorkingDM / 100)
                Case "EPA" : retValue = (CmpFd.EPA / 100) * (OptFd_WorkingDM / 100)
                Case "Molybdenum" : retValue = (CmpFd.Molybdenum / 100) * (OptFd_WorkingDM / 100)
                Case "Aflatoxin_B1" : retValue = (CmpFd.Aflatoxin_B1 / 100) * (OptFd_WorkingDM / 100)
                Case "Aflatoxin_B2" : retValue = (CmpFd.Aflatoxin_B2 / 100) * (OptFd_WorkingDM / 100)
                Case "Aflatoxin_G1" : retValue = (CmpFd.Aflatoxin_G1 / 100) * (OptFd_WorkingDM / 100)
                Case "Aflatoxin_G2" : retValue = (CmpFd.Aflatoxin_G2 / 100) * (OptFd_WorkingDM / 100)
                Case "Vomitoxin" : retValue = (CmpFd.Vomitoxin / 100) * (OptFd_WorkingDM / 100)
                Case "DON_3_Acetyl" : retValue = (CmpFd.DON_3_Acetyl / 100) * (OptFd_WorkingDM / 100)
                Case "DON_15_Acetyl" : retValue = (CmpFd.DON_15_Acetyl / 100) * (OptFd_WorkingDM / 100)
                Case "Zearalenone" : retValue = (CmpFd.Zearalenone / 100) * (OptFd_WorkingDM / 100)
                Case "Ochratoxin" : retValue = (CmpFd.Ochratoxin / 100) * (OptFd_WorkingDM / 100)
                Case "T2" : retValue = (CmpFd.T2 / 100) * (OptFd_WorkingDM / 100)
                Case "Fumonisin_B1" : retValue = (CmpFd.Fumonisin_B1 / 100) * (OptFd_WorkingDM / 100)
                Case "Fumonisin_B2" : retValue = (CmpFd.Fumonisin_B2 / 100) * (OptFd_WorkingDM / 100)
                Case "Fumonisin_B3" : retValue = (CmpFd.Fumonisin_B3 / 100) * (OptFd_WorkingDM / 100)
                Case "Mold" : retValue = (CmpFd.Mold / 100) * (OptFd_WorkingDM / 100)
                Case "Ergot" : retValue = (CmpFd.Ergot / 100) * (OptFd_WorkingDM / 100)
                Case "Slaframine" : retValue = (CmpFd.Slaframine / 100) * (OptFd_WorkingDM / 100)
                Case "Patulin" : retValue = (CmpFd.Patulin / 100) * (OptFd_WorkingDM / 100)
                Case "Citrinin" : retValue = (CmpFd.Citrinin / 100) * (OptFd_WorkingDM / 100)
                Case "P_Avail" : retValue = (CmpFd.P_Avail / 100) * (OptFd_WorkingDM / 100)
                Case "uNDF" : retValue = (CmpFd.uNDF / 100) * (OptFd_WorkingDM / 100)
                Case "CHO_C" : retValue = (CmpFd.CHO_C / 100) * (OptFd_WorkingDM / 100)
            End Select
        End If
        ' The value goes into the row unchanged as this item's coefficient.
        Return retValue
    End Function

End Class

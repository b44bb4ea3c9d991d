' Builds and solves one cost-minimising linear program, through the lpsolve55 wrapper, that sets
' feed dry-matter amounts for several cattle groups at once while the groups share each feed's
' daily stock. Initialize must run first: it copies the groups and fills per-group lists (feed
' columns, costs, bounds, nutrient rows, head counts), all indexed by position in orgCattle, and
' works out per-feed stock limits. Optimize or Optimize2 then read those lists to lay out columns
' and rows, solve, and rebuild evaluated group copies in optCattle. Feed_Edited refreshes the
' copies and stock limits between runs, and the cost properties and lookups read the inventory
' lists.
Imports JALNENEX.Cattle_Class_Library
Public Class clsMultiGroupOptimizer
    ''' <summary>
    ''' Copies of the groups to optimize that have at least one recipe feed and a positive
    ''' TotalDMFed. An entry's position here is the group index used by every per-group opt_ list,
    ''' by linNCs lookups and by the "group:feed" column names.
    ''' </summary>
    Public orgCattle As List(Of clsCattle)
    ''' <summary>
    ''' Rebuilt by each successful Optimize or Optimize2 call with one evaluated copy per orgCattle
    ''' entry, in the same order, carrying the solved recipe proportions.
    ''' </summary>
    Public optCattle As List(Of clsCattle)
    ''' <summary>
    ''' Copies of the inventory groups that have feeds and a positive intake. Optimization never
    ''' writes to this list, so orgTotalRationCost keeps reporting the starting cost.
    ''' </summary>
    Public inv_orgCattle As List(Of clsCattle)
    ''' <summary>
    ''' Starts as a second, separate copy of the same inventory groups. After Optimize succeeds,
    ''' every entry whose recipe name matches an optimized group gets the solved recipe, and
    ''' optTotalRationCost is summed from this list.
    ''' </summary>
    Public inv_optCattle As List(Of clsCattle)
    ''' <summary>
    ''' Nutrient constraint rows per group, keyed "Location||Name". Optimize and Optimize2 look them
    ''' up again to report which constraints a solved ration misses. Dictionary.Add throws on a
    ''' repeated key, so Initialize fails when two optimized groups share both location and name.
    ''' </summary>
    Private linNCs As Dictionary(Of String, List(Of linNC))
    ''' <summary>
    ''' Feed constraint rows per group under the same "Location||Name" key, filled in Initialize
    ''' alongside linNCs.
    ''' </summary>
    Private linFCs As Dictionary(Of String, List(Of linFC))

    ''' <summary>
    ''' Flattened list of feed IDs used by each group
    ''' </summary>
    Public opt_FeedIDs As List(Of List(Of String))

    ''' <summary>
    ''' Flattened list of feed costs per kg used by each group.
    ''' </summary>
    Public opt_Costs As List(Of List(Of Single))

    ''' <summary>
    ''' Flattened list of minimum as-fed amounts allowed for each feed in group recipes
    ''' </summary>
    Public opt_Feed_LBs As List(Of List(Of Single))

    ''' <summary>
    ''' Flattened list of maximum as-fed amounts allowed for each feed in group recipes
    ''' </summary>
    Public opt_Feed_UBs As List(Of List(Of Single))

    ''' <summary>
    ''' One list per group of nutrient constraint rows whose Coefs line up with that group's feed
    ''' columns. Each constraint becomes a GE row at RHS_LB, an LE row at RHS_UB and a pair of slack
    ''' columns.
    ''' </summary>
    Private opt_NCs As List(Of List(Of NutrientConstraint))

    ''' <summary>
    ''' Per group, one normalised head count repeated once for each feed column; the inventory rows
    ''' use it as that column's coefficient.
    ''' </summary>
    Private opt_NumAnimals As List(Of List(Of Single))

    ''' <summary>
    ''' Flattened list of minimum dry matter amounts allowed for each feed among multiple rations/recipes
    ''' </summary>
    Private opt_MinTotalAmounts As Dictionary(Of String, Single)

    ''' <summary>
    ''' Flattened list of maximum dry matter amounts allowed for each feed among multiple rations/recipes
    ''' </summary>
    Private opt_MaxTotalAmounts As Dictionary(Of String, Single)

    ''' <summary>
    ''' Flattened list of dry matter amounts for each feed in each group recipe
    ''' </summary>
    Private opt_DMamts As List(Of List(Of Single))

    ''' <summary>
    ''' Flattened list of minimum objective coefficients
    ''' </summary>
    Private opt_ObjFrom As List(Of Single)

    ''' <summary>
    ''' Flattened list of maximum objective coefficients
    ''' </summary>
    Private opt_ObjTill As List(Of Single)

    ''' <summary>
    ''' Flattened list of minimum objective coefficients' values
    ''' </summary>
    Private opt_ObjFromVal As List(Of Single)

    ''' <summary>
    ''' Flattened list of maximum objective coefficients' values
    ''' </summary>
    Private opt_ObjTillVal As List(Of Single)

    ''' <summary>
    ''' Flattened list of duals
    ''' </summary>
    Private opt_Duals As List(Of Single)

    ''' <summary>
    ''' Flattened list of minimum RHS values
    ''' </summary>
    Private opt_DualsFrom As List(Of Single)

    ''' <summary>
    ''' Flattened list of maximum RHS values
    ''' </summary>
    Private opt_DualsTill As List(Of Single)

    ''' <summary>
    ''' Flattened list of total feed dry matter fed
    ''' </summary>
    Private opt_TotalDMsFed As List(Of Single)

    ''' <summary>
    ''' Warnings from Initialize_Linear_Optimizer_Values, one list per group in orgCattle order.
    ''' </summary>
    Public opt_Warnings As List(Of List(Of String))
    ''' <summary>
    ''' Conflicts from Initialize_Linear_Optimizer_Values, one list per group in orgCattle order;
    ''' Conflict_Groups relies on that order.
    ''' </summary>
    Public opt_Conflicts As List(Of List(Of String))
    ''' <summary>
    ''' One constraint report per group, in orgCattle order, produced by
    ''' Evaluate_Group_Nutrient_Constraints after a successful solve.
    ''' </summary>
    Public opt_Evaluations As List(Of String)
    ''' <summary>
    ''' Each feed ID once, in order of first appearance across the groups' column lists. Initialize
    ''' and both optimize methods rebuild it, and its order fixes the order of inventory rows and of
    ''' the inventory slack column pairs.
    ''' </summary>
    Public UniqueFeedIDs As List(Of String)

    ''' <summary>
    ''' Initialize sets this False; only a successful Optimize sets it True, while Optimize2 leaves
    ''' it unchanged.
    ''' </summary>
    Public OptimizerHasBeenRun As Boolean = False

    ''' <summary>
    ''' Runs Initialize directly. Both arguments must be non-Nothing lists, since Initialize reads
    ''' their Count.
    ''' </summary>
    Public Sub New(ByVal GrpsToOptimize As List(Of clsCattle), ByVal inventoryGrps As List(Of clsCattle))
        Call Initialize(GrpsToOptimize, inventoryGrps)
    End Sub

    ''' <summary>
    ''' Returns "Location||Name" for each group whose conflict list from Initialize is non-empty.
    ''' The opt_Conflicts index is used as an orgCattle index, which matches because Initialize
    ''' appends to opt_Conflicts once per orgCattle entry in the same loop. Any exception is
    ''' swallowed, so an opt_Conflicts that was never built yields an empty list.
    ''' </summary>
    Public ReadOnly Property Conflict_Groups As List(Of String)
        Get
            Dim cg As New List(Of String)

            Try
                If opt_Conflicts.Count > 0 Then
                    Dim locL As String
                    Dim nameL As String
                    For I As Int32 = 0 To opt_Conflicts.Count - 1
                        If opt_Conflicts(I).Count > 0 Then
                            locL = orgCattle(I).Location
                            nameL = orgCattle(I).Name
                            cg.Add(locL & "||" & nameL)
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try

            Conflict_Groups = cg
        End Get
    End Property

    ''' <summary>
    ''' Sums head count times ration TotalCost over the unoptimized inventory groups. Example: 100
    ''' head at 3.2 and 50 head at 4.0 give 320 + 200 = 520. Unlike optTotalRationCost there is no
    ''' Try here, so a missing list raises.
    ''' </summary>
    Public ReadOnly Property orgTotalRationCost As Single
        Get
            Dim TotalRationCost As Single = 0.0

            If inv_orgCattle.Count > 0 Then
                For I As Int32 = 0 To inv_orgCattle.Count - 1
                    TotalRationCost += inv_orgCattle(I).NumAnimals * inv_orgCattle(I).Ration.TotalCost
                Next
            End If

            orgTotalRationCost = TotalRationCost

        End Get
    End Property


    ''' <summary>
    ''' Same sum over inv_optCattle, which after Optimize holds the solved recipes and intakes, so
    ''' comparing it with orgTotalRationCost gives the change in total daily cost. An exception is
    ''' swallowed and the sum reached so far is returned.
    ''' </summary>
    Public ReadOnly Property optTotalRationCost As Single
        Get
            Dim TotalRationCost As Single = 0.0

            Try
                If inv_optCattle.Count > 0 Then
                    For I As Int32 = 0 To inv_optCattle.Count - 1
                        TotalRationCost += inv_optCattle(I).NumAnimals * inv_optCattle(I).Ration.TotalCost
                    Next
                End If

            Catch ex As Exception

            End Try
            optTotalRationCost = TotalRationCost
        End Get
    End Property

    ''' <summary>
    ''' Linear search returning the first inventory group whose Name and Location both match
    ''' exactly, or Nothing when the list is Nothing, empty or has no match.
    ''' </summary>
    Public Function Get_inv_OrgCattle(ByVal Location As String, ByVal Name As String) As clsCattle
        Dim c As clsCattle

        If IsNothing(inv_orgCattle) Then
            Get_inv_OrgCattle = Nothing
        ElseIf inv_orgCattle.Count = 0 Then
            Get_inv_OrgCattle = Nothing
        Else
            For I As Int32 = 0 To inv_orgCattle.Count - 1
                c = inv_orgCattle(I)
                If c.Name = Name AndAlso c.Location = Location Then
                    Get_inv_OrgCattle = c
                    Exit Function
                End If
            Next

            Get_inv_OrgCattle = Nothing
        End If
    End Function

    ''' <summary>
    ''' Same search over the optimized inventory copies, so the result reflects any recipe and
    ''' intake Optimize wrote into them.
    ''' </summary>
    Public Function Get_inv_OptCattle(ByVal Location As String, ByVal Name As String) As clsCattle
        Dim c As clsCattle

        If IsNothing(inv_optCattle) Then
            Get_inv_OptCattle = Nothing
        ElseIf inv_optCattle.Count = 0 Then
            Get_inv_OptCattle = Nothing
        Else
            For I As Int32 = 0 To inv_optCattle.Count - 1
                c = inv_optCattle(I)
                If c.Name = Name AndAlso c.Location = Location Then
                    Get_inv_OptCattle = c
                    Exit Function
                End If
            Next

            Get_inv_OptCattle = Nothing
        End If
    End Function


    ''' <summary>
    ''' Prepares all the state the optimize methods read. orgCattle is always rebuilt, but the
    ''' inventory lists, the per-group opt_ lists and the stock limits are only built when both
    ''' argument lists are non-empty; otherwise they keep whatever an earlier call left.
    ''' </summary>
    Public Sub Initialize(ByVal GrpsToOptimize As List(Of clsCattle), ByVal inventoryGrps As List(Of clsCattle))

        linNCs = New Dictionary(Of String, List(Of linNC))
        linFCs = New Dictionary(Of String, List(Of linFC))
        orgCattle = New List(Of clsCattle)

        If GrpsToOptimize.Count > 0 Then
            For I As Int32 = 0 To GrpsToOptimize.Count - 1
                ' The filter test runs on a copy of the caller's group, and orgCattle stores a
                ' further copy made from that copy.
                Dim c As New clsCattle(GrpsToOptimize(I), "N/A", True)
                ' Groups with no recipe feeds or with zero or negative intake are dropped, so
                ' orgCattle can be shorter than GrpsToOptimize and its indices need not match the
                ' caller's list.
                If c.Ration.Recipe.Feeds.Count > 0 AndAlso c.TotalDMFed > 0.0F Then
                    orgCattle.Add(New clsCattle(c, "N/A", True))
                End If
            Next

            inv_orgCattle = New List(Of clsCattle)
            inv_optCattle = New List(Of clsCattle)

            ' Everything from here to the end of the method runs only when there is at least one
            ' inventory group.
            If inventoryGrps.Count > 0 Then

                For I As Int32 = 0 To inventoryGrps.Count - 1
                    Dim c As New clsCattle(inventoryGrps(I), "N/A", True)
                    If c.Ration.Recipe.Feeds.Count > 0 AndAlso c.TotalDMFed > 0.0F Then
                        ' Each kept inventory group is copied twice so the original and optimized
                        ' lists hold separate objects and start out equal.
                        inv_orgCattle.Add(New clsCattle(c, "N/A", True))
                        inv_optCattle.Add(New clsCattle(c, "N/A", True))
                    End If
                Next

                ' Now, to the optimizer
                ' From orgCattle, extract (1) feed ID; (2) unit $ cost; (3) min as-fed amt; (4) max as-fed amt
                '    (a) load total feeds into master array
                '    (b) create lists for each group
                ' Compute and store Min and Max DM amounts for all feeds

                opt_FeedIDs = New List(Of List(Of String))
                opt_Costs = New List(Of List(Of Single))
                opt_Feed_LBs = New List(Of List(Of Single))
                opt_Feed_UBs = New List(Of List(Of Single))
                opt_NCs = New List(Of List(Of NutrientConstraint))
                opt_NumAnimals = New List(Of List(Of Single))

                opt_MinTotalAmounts = New Dictionary(Of String, Single)
                opt_MaxTotalAmounts = New Dictionary(Of String, Single)


                opt_DMamts = New List(Of List(Of Single))

                opt_ObjFrom = New List(Of Single)
                opt_ObjTill = New List(Of Single)
                opt_ObjFromVal = New List(Of Single)
                opt_ObjTillVal = New List(Of Single)

                opt_Duals = New List(Of Single)
                opt_DualsFrom = New List(Of Single)
                opt_DualsTill = New List(Of Single)

                opt_TotalDMsFed = New List(Of Single)
                opt_Warnings = New List(Of List(Of String))
                opt_Conflicts = New List(Of List(Of String))

                optCattle = New List(Of clsCattle)

                ' One pass per kept group, appending to every per-group list exactly once per pass
                ' so they all stay aligned with orgCattle.
                For grp As Int32 = 0 To orgCattle.Count - 1
                    Dim c As New clsCattle(orgCattle(grp), "N/A", True)
                    If c.Ration.Recipe.Feeds.Count > 0 Then
                        For j As Int32 = 0 To c.Ration.Recipe.Feeds.Count - 1
                            ' Get_DMamt returns the feed's dry-matter amount at the group's
                            ' intake; a zero triggers the nudge described just below.
                            If c.Ration.Recipe.Get_DMamt(j, c.TotalDMFed) = 0.0F Then
                                ' Sets 0 lbs. as-fed amounts in recipe to some small positive amount (to avoid problem in optimization dat)
                                Dim recipeFdID As String = c.Ration.Recipe.FeedID(j)
                                c.Edit_Ration_Feed_DM_Amount(recipeFdID, 0.0F, 0.01F, My.Settings.UserID, False)
                            End If
                        Next
                        ' Re-evaluating after any nudges brings the group's derived values in step
                        ' with the edited recipe before they are read into the optimizer lists.
                        c.Evaluate()
                    End If

                    ' Extract feed ID, unit $ cost, min as-fed amt, and max as-fed amt
                    ' Extract Nutrient Constraint Rows: name, coefficients, min, max
                    Dim feedIDs As New List(Of String)
                    Dim fdCosts As New List(Of Single)
                    Dim fdMins As New List(Of Single)
                    Dim fdMaxs As New List(Of Single)
                    Dim fdAmounts As New List(Of Single)

                    Dim ncRows As New List(Of linNC)
                    Dim fcRows As New List(Of linFC)

                    Dim Confs As New List(Of String)
                    Dim Warns As New List(Of String)

                    ' Fills the empty lists passed in: feed IDs, costs, bounds and amounts, the
                    ' feed and nutrient constraint rows, and any conflicts and warnings found for
                    ' this group.
                    Call mod_LinearOptimizer.Initialize_Linear_Optimizer_Values(c, feedIDs, fdCosts, fdMins, fdMaxs, fdAmounts, fcRows, ncRows, Confs, Warns)

                    ' Appended for every group, even when empty, so Conflict_Groups can pair each
                    ' index with orgCattle.
                    opt_Warnings.Add(Warns)
                    opt_Conflicts.Add(Confs)

                    ' Keyed by the same "Location||Name" string that Optimize rebuilds from each
                    ' optimized copy to find these rows again.
                    linNCs.Add(c.Location & "||" & c.Name, ncRows)
                    linFCs.Add(c.Location & "||" & c.Name, fcRows)

                    Dim selFeeds As New ArrayList
                    Dim costs As New List(Of Single)
                    Dim mins As New List(Of Single)
                    Dim maxs As New List(Of Single)

                    Static objVal As Single = -1.0

                    ' The selected feeds are passed to Get_Nutrient_Constraint_Row so each
                    ' constraint's coefficients cover the same feeds that get columns.
                    selFeeds = mod_LinearOptimizer.GetSelectedFeeds(c, fcRows)

                    ' An arraylist of selected feed IDs.

                    If fcRows.Count > 0 Then
                        ' When feed rows exist, the column lists are rebuilt from Selected rows
                        ' only, so unselected feeds get no column and the four lists keep equal
                        ' length in fcRows order. Optimize's mapping back to recipe feeds expects
                        ' that order to follow the recipe.
                        feedIDs = New List(Of String)
                        costs = New List(Of Single)
                        mins = New List(Of Single)
                        maxs = New List(Of Single)
                        For k As Int32 = 0 To fcRows.Count - 1
                            If fcRows(k).Selected Then
                                feedIDs.Add(fcRows(k).FeedID)
                                costs.Add(CSng(fcRows(k).Cost))
                                mins.Add(CSng(fcRows(k).Min))
                                maxs.Add(CSng(fcRows(k).Max))
                            End If
                        Next
                    End If

                    Dim NCs As New List(Of NutrientConstraint)

                    If ncRows.Count > 0 Then
                        For k As Int32 = 0 To ncRows.Count - 1
                            ' One NutrientConstraint per nutrient row, each holding the
                            ' coefficients, bounds and name used to build that constraint's row
                            ' pair.
                            NCs.Add(mod_LinearOptimizer.Get_Nutrient_Constraint_Row(c, ncRows(k), selFeeds))
                        Next
                    End If

                    opt_FeedIDs.Add(feedIDs)
                    opt_Costs.Add(costs)
                    opt_Feed_LBs.Add(mins)
                    opt_Feed_UBs.Add(maxs)
                    opt_NCs.Add(NCs)

                    ' cgs holds the groups that FarmDB_Get_Groups_By_Recipe returns for this
                    ' group's recipe name, used to count every animal fed this recipe.
                    Dim cgs As List(Of Cattle_Group) = FarmDB_Get_Groups_By_Recipe(c.RecipeName)

                    Dim NA As Single = c.NumAnimals
                    Dim TDF As Single = c.TotalDMFed
                    Dim NForNormalization As Single = 0.0
                    ' One column value times N should count this feed across every group on the
                    ' recipe, each other group scaled by its intake relative to this one. Example:
                    ' this group has 100 head eating 20, another has 50 head eating 30, so N = 100
                    ' + 30 / 20 × 50 = 175. With a single matching group N is NumAnimals; with
                    ' none the loop adds nothing and N stays 0.
                    If cgs.Count = 1 Then
                        NForNormalization = NA
                    Else
                        For j As Int32 = 0 To cgs.Count - 1
                            If cgs(j).Name = c.Name Then
                                NForNormalization += NA
                            Else
                                ' Entries are matched on Name only, so every entry with this
                                ' group's name adds this group's NumAnimals unscaled.
                                NForNormalization += cgs(j).TotalDMFed / TDF * cgs(j).NumAnimals
                            End If

                        Next
                    End If
                    Dim naList As New List(Of Single)
                    ' The same N is repeated once per feed column so the inventory rows can index
                    ' it exactly like opt_FeedIDs.
                    For j As Int32 = 0 To feedIDs.Count - 1
                        naList.Add(NForNormalization)
                    Next

                    opt_NumAnimals.Add(naList)
                Next

                ' Get list of unique feed IDs
                ' And get feed DM conc (in %)
                ' Construct master lists of feed coefs to appear in Min and Max constraint rows

                UniqueFeedIDs = New List(Of String)

                ' First-appearance order is kept, and Optimize rebuilds the same list the same
                ' way, so row and slack-column order matches the limits stored here.
                For I As Int32 = 0 To opt_FeedIDs.Count - 1
                    If opt_FeedIDs(I).Count > 0 Then
                        For j As Int32 = 0 To opt_FeedIDs(I).Count - 1
                            If Not UniqueFeedIDs.Contains(opt_FeedIDs(I)(j)) Then
                                UniqueFeedIDs.Add(opt_FeedIDs(I)(j))
                            End If
                        Next
                    End If
                Next


                Dim FdID As String
                Dim f As Fd
                Dim invDays As Int32
                Dim ShrinkPer As Single
                Dim AllowablePer As Single
                Dim AllowableAmt As Single
                Dim FeedAmt As Single

                ' Both dictionaries get one entry per unique feed; UniqueFeedIDs has no
                ' duplicates, so Add never meets an existing key here.
                For I As Int32 = 0 To UniqueFeedIDs.Count - 1
                    ' Need to change to inventory amounts, inventory days, shrink factors, and percentages of available inventory.
                    FdID = UniqueFeedIDs(I)
                    f = Farm(FdID)
                    invDays = f.InventoryDays
                    ShrinkPer = f.ShrinkPercentage
                    AllowablePer = f.MinPercentageUsed
                    ' These are daily dry matter limits from stock. The maximum is stock × 1000
                    ' after shrink, times DM %, divided by InventoryDays (0 when InventoryDays is 0
                    ' or less); the minimum is that times MinPercentageUsed %. Example: stock 10, 5%
                    ' shrink, 88% DM, 60%, 30 days gives ≈ 167.2 and ≈ 278.67.
                    FeedAmt = Calculate_DM_Amt_Per_Day(f.InventoryAmount, invDays, ShrinkPer, Get_Feed_DM(FdID))
                    AllowableAmt = FeedAmt * (AllowablePer / 100.0F)
                    opt_MinTotalAmounts.Add(FdID, AllowableAmt)
                    opt_MaxTotalAmounts.Add(FdID, FeedAmt)
                Next

                ' New inputs make any earlier solution stale.
                OptimizerHasBeenRun = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Passes a feed edit to every group copy in all four lists, then recomputes that feed's daily
    ''' stock limits. Initialize must have built optCattle and the inventory lists first, since each
    ''' is read without a Nothing check.
    ''' </summary>
    Public Sub Feed_Edited(ByVal Fd As Object)
        If orgCattle.Count > 0 Then
            For I As Int32 = 0 To orgCattle.Count - 1
                orgCattle(I).Feed_Edited(Fd)
            Next
        End If
        If optCattle.Count > 0 Then
            For I As Int32 = 0 To optCattle.Count - 1
                optCattle(I).Feed_Edited(Fd)
            Next
        End If
        If inv_orgCattle.Count > 0 Then
            For I As Int32 = 0 To inv_orgCattle.Count - 1
                inv_orgCattle(I).Feed_Edited(Fd)
            Next
        End If
        If inv_optCattle.Count > 0 Then
            For I As Int32 = 0 To inv_optCattle.Count - 1
                inv_optCattle(I).Feed_Edited(Fd)
            Next
        End If

        ' Update the inventory amounts/allowable amounts for Fd
        Dim FdID As String

        ' The argument is read as a clsFeed or else as a clsComposite; DirectCast throws if it is
        ' neither.
        If TypeOf (Fd) Is clsFeed Then
            FdID = DirectCast(Fd, clsFeed).ID
        Else
            FdID = DirectCast(Fd, clsComposite).ID
        End If

        Dim f As Fd = Farm(FdID)

        Dim invDays As Int32 = f.InventoryDays
        Dim ShrinkPer As Single = f.ShrinkPercentage
        Dim AllowablePer As Single = f.MinPercentageUsed
        Dim FeedAmt As Single = Calculate_DM_Amt_Per_Day(f.InventoryAmount, invDays, ShrinkPer, Get_Feed_DM(FdID))
        Dim AllowableAmt As Single = FeedAmt * (AllowablePer / 100.0F)
        ' Dictionary.Remove returns False on an absent key without throwing, so a feed not yet in
        ' the dictionaries simply gets added. Only the two stock limits are refreshed here.
        opt_MinTotalAmounts.Remove(FdID)
        opt_MaxTotalAmounts.Remove(FdID)
        opt_MinTotalAmounts.Add(FdID, AllowableAmt)
        opt_MaxTotalAmounts.Add(FdID, FeedAmt)

    End Sub

    ''' <summary>
    ''' Lists feeds whose combined minimum daily use across the optimized groups exceeds daily
    ''' stock. The unique feed IDs are rebuilt from opt_FeedIDs, and only feeds with a positive
    ''' combined minimum are looked up.
    ''' </summary>
    Public Function Get_Inventory_Conflicts() As List(Of String)
        Dim uniqueIDs As New List(Of String)

        For i As Int32 = 0 To opt_FeedIDs.Count - 1
            If opt_FeedIDs(i).Count > 0 Then
                For j As Int32 = 0 To opt_FeedIDs(i).Count - 1
                    If Not uniqueIDs.Contains(opt_FeedIDs(i)(j)) Then
                        uniqueIDs.Add(opt_FeedIDs(i)(j))
                    End If
                Next
            End If
        Next

        Dim fds As List(Of String) = uniqueIDs

        Dim Fd As String
        Dim f

        Dim MinVal As Single
        Dim TotalDMused As Single

        Dim FeedDM As Single


        Dim InventoryDaysAvailable As Int32
        Dim ShrinkPer As Single
        Dim InvAmt As Single
        Dim Confs As New List(Of String)

        If orgCattle.Count > 0 AndAlso fds.Count > 0 Then
            For k As Int32 = 0 To fds.Count - 1
                Fd = fds(k)
                TotalDMused = 0.0F

                For g As Int32 = 0 To orgCattle.Count - 1
                    Dim oC As clsCattle = orgCattle(g)
                    Try
                        ' A feed missing from a group's OptFCs raises inside the Try and counts as
                        ' a minimum of 0 for that group.
                        MinVal = oC.OptFCs(Fd).MinVal
                    Catch objE As Exception
                        MinVal = 0.0F
                    End Try
                    If MinVal > 0.0F Then
                        ' Uses the group's own NumAnimals, not the normalised count from
                        ' opt_NumAnimals. Example: minimums of 2 and 3 for 100 and 50 head give
                        ' 200 + 150 = 350.
                        TotalDMused += MinVal * oC.NumAnimals
                    End If
                    oC = Nothing
                Next

                If TotalDMused > 0.0F Then
                    ' The farm record is read as clsFeed or else clsComposite, and DirectCast
                    ' throws if it is neither.
                    f = FarmDB_Get_Feed(Farm(Fd))
                    If TypeOf (f) Is clsFeed Then
                        With DirectCast(f, clsFeed)
                            FeedDM = .DM
                            InventoryDaysAvailable = .InventoryDays
                            ShrinkPer = .ShrinkPercentage
                            InvAmt = Calculate_DM_Amt_Per_Day(.InventoryAmount, InventoryDaysAvailable, ShrinkPer, FeedDM)
                            ' The daily stock figure is passed through DisplayWeight before the
                            ' comparison, while TotalDMused is compared as summed.
                            InvAmt = mod_ConversionFunctions.DisplayWeight(InvAmt)
                        End With
                    Else
                        With DirectCast(f, clsComposite)
                            FeedDM = .DM
                            InventoryDaysAvailable = .InventoryDays
                            ShrinkPer = .ShrinkPercentage
                            InvAmt = Calculate_DM_Amt_Per_Day(.InventoryAmount, InventoryDaysAvailable, ShrinkPer, FeedDM)
                            InvAmt = mod_ConversionFunctions.DisplayWeight(InvAmt)
                        End With
                    End If
                    ' Strictly greater: a total exactly equal to stock is not a conflict. With 350
                    ' needed and 300 available, the feed is listed.
                    If TotalDMused > InvAmt Then
                        Confs.Add(Fd)
                    End If


                End If
            Next
        End If
        Get_Inventory_Conflicts = Confs

    End Function
    ''' <summary>
    ''' This sub returns a list of feed IDs that have no inventory available.
    ''' </summary>
    Public Function Get_Zero_Inventories() As List(Of String)
        Dim uniqueIDs As New List(Of String)

        For i As Int32 = 0 To opt_FeedIDs.Count - 1
            If opt_FeedIDs(i).Count > 0 Then
                For j As Int32 = 0 To opt_FeedIDs(i).Count - 1
                    If Not uniqueIDs.Contains(opt_FeedIDs(i)(j)) Then
                        uniqueIDs.Add(opt_FeedIDs(i)(j))
                    End If
                Next
            End If
        Next

        Dim fds As List(Of String) = uniqueIDs

        Dim Fd As String
        Dim f

        Dim FeedDM As Single
        Dim InventoryDaysAvailable As Int32
        Dim ShrinkPer As Single
        Dim InvAmt As Single
        Dim Confs As New List(Of String)

        If orgCattle.Count > 0 AndAlso fds.Count > 0 Then
            For k As Int32 = 0 To fds.Count - 1
                Fd = fds(k)
                f = FarmDB_Get_Feed(Farm(Fd))
                If TypeOf (f) Is clsFeed Then
                    With DirectCast(f, clsFeed)
                        FeedDM = .DM
                        InventoryDaysAvailable = .InventoryDays
                        ShrinkPer = .ShrinkPercentage
                        InvAmt = Calculate_DM_Amt_Per_Day(.InventoryAmount, InventoryDaysAvailable, ShrinkPer, FeedDM)
                        InvAmt = mod_ConversionFunctions.DisplayWeight(InvAmt)
                    End With
                Else
                    With DirectCast(f, clsComposite)
                        FeedDM = .DM
                        InventoryDaysAvailable = .InventoryDays
                        ShrinkPer = .ShrinkPercentage
                        InvAmt = Calculate_DM_Amt_Per_Day(.InventoryAmount, InventoryDaysAvailable, ShrinkPer, FeedDM)
                        InvAmt = mod_ConversionFunctions.DisplayWeight(InvAmt)
                    End With
                End If
                ' An exact zero arises when InventoryDays is 0 or less, or when stock, DM or the
                ' remaining share after shrink is zero.
                If InvAmt = 0.0F Then
                    Confs.Add(Fd)
                End If
            Next
        End If
        Get_Zero_Inventories = Confs
    End Function

    ''' <summary>
    ''' Builds the full model from the lists Initialize prepared, solves it, and on success fills
    ''' the ByRef outputs, optCattle, opt_Evaluations and the optimized inventory groups. Returns
    ''' "OK", "No feasible solution" or "Model is degenerative". TotalDMsFed is appended to and
    ''' never replaced, so the caller must pass a list and clear it between calls.
    ''' </summary>
    Public Function Optimize(ByRef DMamts As List(Of List(Of Single)), ByRef ObjFrom As List(Of Single), ByRef ObjTill As List(Of Single), ByRef ObjFromVal As List(Of Single), ByRef ObjTillVal As List(Of Single), ByRef Duals As List(Of Single), ByRef DualsFrom As List(Of Single), ByRef DualsTill As List(Of Single), ByRef TotalDMsFed As List(Of Single), ByVal Ignore_Inventory As Boolean) As String
        Dim Confs As New List(Of String)
        Dim NumCols As Int32
        Dim dblVals() As Double

        Dim dblColObjFrom() As Double
        Dim dblColObjTill() As Double
        Dim dblColObjFromVal() As Double
        Dim dblColObjTillVal() As Double

        Dim dblDuals() As Double
        Dim dblDualsFrom() As Double
        Dim dblDualsTill() As Double

        Dim dblVals2() As Double
        Dim I As Int32
        Dim colCntr As Int32
        Dim NumNutrConstr As Int32
        Dim NumFeedRows As Int32
        Dim NumTotRows As Int32
        Dim selVals() As Int32
        Dim selVals2() As Int32
        Dim selI As Int16
        Dim selJ As Int32
        Dim FdID As String
        Dim limI As Int16
        Dim intI As Int32

        Dim NCevals As String
        Dim optVals As List(Of Single)

        ' Each call starts the wrapper and builds a fresh model; nothing from an earlier run is
        ' reused.
        lpsolve55.Init(".")

        NumNutrConstr = 0
        ' Despite its name, NumNutrConstr counts columns: one per feed column here, two per
        ' nutrient constraint and two per unique feed below.
        If opt_Costs.Count > 0 Then
            For I = 0 To opt_Costs.Count - 1
                If opt_Costs(I).Count > 0 Then NumNutrConstr += opt_Costs(I).Count
            Next
        End If


        ' NumFeedRows counts the slack columns of the nutrient constraints, two per constraint,
        ' which is also the number of nutrient rows added later.
        NumFeedRows = 0
        If opt_NCs.Count > 0 Then
            For I = 0 To opt_NCs.Count - 1
                If opt_NCs(I).Count > 0 Then
                    NumNutrConstr += opt_NCs(I).Count * 2
                    NumFeedRows += opt_NCs(I).Count * 2
                End If
            Next
        End If

        NumCols = 0

        For I = 0 To opt_FeedIDs.Count - 1
            NumCols += opt_FeedIDs(I).Count
        Next

        UniqueFeedIDs = New List(Of String)

        For I = 0 To opt_FeedIDs.Count - 1
            If opt_FeedIDs(I).Count > 0 Then
                For j As Int32 = 0 To opt_FeedIDs(I).Count - 1
                    If Not UniqueFeedIDs.Contains(opt_FeedIDs(I)(j)) Then
                        UniqueFeedIDs.Add(opt_FeedIDs(I)(j))
                    End If
                Next
            End If
        Next

        ' Example: two groups with 3 and 2 feed columns, 4 and 1 nutrient constraints and 4
        ' distinct feeds give 5 + 10 + 8 = 23 columns, with NumFeedRows = 10.
        NumNutrConstr += UniqueFeedIDs.Count * 2

        ' The model starts with zero rows and all columns; the returned handle, kept in
        ' NumTotRows, identifies the model in every later lpsolve55 call.
        NumTotRows = lpsolve55.make_lp(0, NumNutrConstr)

        Dim colLabel As String

        colCntr = 0  ' Make columns named, not anonymous
        colLabel = ""
        Dim colTitle As String

        ' Columns 1 to NumCols are the feed columns, group by group in opt_FeedIDs order; every
        ' later offset calculation assumes this order.
        For I = 0 To opt_FeedIDs.Count - 1
            If opt_FeedIDs(I).Count > 0 Then
                For f As Int32 = 0 To opt_FeedIDs(I).Count - 1
                    colCntr += 1
                    colTitle = CStr(I) & ":" & GetFeedName(opt_FeedIDs(I)(f))
                    lpsolve55.set_col_name(NumTotRows, colCntr, colTitle)
                Next
            End If
        Next

        ' Each nutrient constraint gets two adjacent slack columns, both given the same title.
        For I = 0 To opt_NCs.Count - 1
            If opt_NCs(I).Count > 0 Then
                For J As Int32 = 0 To opt_NCs(I).Count - 1
                    colCntr += 1
                    colLabel = Get_NC_Label(opt_NCs(I)(J).Name)
                    Confs.Add(CStr(I) & ":" & colLabel)
                    colTitle = CStr(I) & ":" & colLabel
                    lpsolve55.set_col_name(NumTotRows, colCntr, colTitle)


                    colCntr += 1
                    colLabel = Get_NC_Label(opt_NCs(I)(J).Name)
                    Confs.Add(CStr(I) & ":" & colLabel)
                    colTitle = CStr(I) & ":" & colLabel
                    lpsolve55.set_col_name(NumTotRows, colCntr, colTitle)

                Next
            End If
        Next

        ' Points colCntr at the last nutrient slack column so the inventory slack columns follow
        ' directly.
        colCntr = NumCols + NumFeedRows

        Dim UnitMinLabel As String
        Dim UnitMaxLabel As String

        ' Each unique feed gets a "(Min)" and a "(Max)" slack column, in UniqueFeedIDs order.
        For I = 0 To UniqueFeedIDs.Count - 1
            colCntr += 1
            UnitMinLabel = UniqueFeedIDs(I) & " (Min)"
            lpsolve55.set_col_name(NumTotRows, colCntr, UnitMinLabel)

            colCntr += 1
            UnitMaxLabel = UniqueFeedIDs(I) & " (Max)"
            lpsolve55.set_col_name(NumTotRows, colCntr, UnitMaxLabel)
        Next I
        colCntr -= 1

        ' Objective sensitivity results come one per column, so these arrays take the column
        ' count.
        dblColObjFrom = New Double((NumNutrConstr - 1)) {}
        dblColObjTill = New Double((NumNutrConstr - 1)) {}
        dblColObjFromVal = New Double((NumNutrConstr - 1)) {}
        dblColObjTillVal = New Double((NumNutrConstr - 1)) {}

        ' RHS sensitivity results cover rows and then columns. Rows are two per nutrient
        ' constraint plus two per unique feed, giving NumNutrConstr + NumFeedRows + 2 × unique
        ' feeds; in the 23-column example that is 23 + 10 + 8 = 41.
        dblDuals = New Double((NumNutrConstr + NumFeedRows + UniqueFeedIDs.Count * 2 - 1)) {}
        dblDualsFrom = New Double((NumNutrConstr + NumFeedRows + UniqueFeedIDs.Count * 2 - 1)) {}
        dblDualsTill = New Double((NumNutrConstr + NumFeedRows + UniqueFeedIDs.Count * 2 - 1)) {}

        ' Row mode is switched on before the constraints are added and off again before the
        ' objective is set.
        lpsolve55.set_add_rowmode(NumTotRows, True)

        colCntr = 0
        ' Feed columns are walked in the same order they were numbered. Lower bounds above 0 are
        ' set; the others keep the solver's default of 0.
        For I = 0 To opt_Feed_LBs.Count - 1
            If opt_Feed_LBs(I).Count > 0 Then
                For J As Int32 = 0 To opt_Feed_LBs(I).Count - 1
                    colCntr += 1
                    If opt_Feed_LBs(I)(J) > 0.0 Then
                        lpsolve55.set_lowbo(NumTotRows, colCntr, opt_Feed_LBs(I)(J))
                    End If
                Next
            End If
        Next

        colCntr = 0
        ' Every feed column gets its upper bound, so a maximum of 0 fixes that feed at 0 for the
        ' group.
        For I = 0 To opt_Feed_UBs.Count - 1
            If opt_Feed_UBs(I).Count > 0 Then
                For J As Int32 = 0 To opt_Feed_UBs(I).Count - 1
                    colCntr += 1
                    lpsolve55.set_upbo(NumTotRows, colCntr, opt_Feed_UBs(I)(J))
                Next
            End If
        Next

        ' Two rows per nutrient constraint. Each row carries the group's coefficients on that
        ' group's feed columns and +1 on one of the constraint's own slack columns.
        For I = 0 To opt_NCs.Count - 1
            For J As Int32 = 0 To opt_NCs(I).Count - 1
                ReDim selVals(NumNutrConstr - 1)
                ReDim dblVals(NumNutrConstr - 1)
                ReDim selVals2(NumNutrConstr - 1)
                ReDim dblVals2(NumNutrConstr - 1)

                ' Find out what the starting colCntr value should be
                intI = 0

                ' intI is the number of feed columns belonging to earlier groups, the offset of
                ' this group's first column. Example: with 3 and 2 feed columns, group 1 starts at
                ' offset 3.
                If I > 0 Then
                    For intJ As Int32 = 0 To I - 1
                        intI += opt_FeedIDs(intJ).Count
                    Next
                End If
                selI = 0

                If intI > 0 Then
                    For selJ = 0 To intI - 1
                        selVals(selJ) = selJ + 1
                        dblVals(selJ) = 0.0
                        selVals2(selJ) = selJ + 1
                        dblVals2(selJ) = 0.0
                        selI += 1
                    Next
                End If

                ' The coefficients are assumed to be as many as this group's feed columns and in
                ' the same order.
                For selJ = 0 To opt_NCs(I)(J).Coefs.Count - 1
                    selVals(selI) = selI + 1
                    dblVals(selI) = opt_NCs(I)(J).Coefs(selJ)
                    selVals2(selI) = selI + 1
                    dblVals2(selI) = opt_NCs(I)(J).Coefs(selJ)
                    selI += 1
                Next

                limI = selI

                ' Zeros fill out the rest of the feed columns so the row is written densely up to
                ' NumCols.
                If limI < NumCols Then
                    For selJ = limI To NumCols - 1
                        selVals(selI) = selI + 1
                        selVals2(selI) = selI + 1
                        dblVals(selI) = 0.0
                        dblVals2(selI) = 0.0
                        selI += 1
                    Next
                End If

                ' Skips two positions per nutrient constraint of every earlier group, to reach
                ' this group's slack pair.
                If I > 0 Then
                    For selJ = 0 To I - 1
                        For j2 As Int32 = 0 To opt_NCs(selJ).Count - 1
                            selI += 2
                        Next
                    Next
                End If

                ' The GE row gets +1 on the first slack of this constraint's pair, so a positive
                ' value lets the lower bound be missed at the penalty cost; the LE row gets +1 on
                ' the second.
                For j2 As Int32 = 0 To opt_NCs(I).Count - 1
                    selVals(selI) = selI + 1
                    selVals2(selI) = selI + 1
                    If j2 = J Then
                        dblVals(selI) = 1.0
                        dblVals2(selI) = 0.0
                    Else
                        dblVals(selI) = 0.0
                        dblVals2(selI) = 0.0
                    End If
                    selI += 1

                    selVals(selI) = selI + 1
                    selVals2(selI) = selI + 1
                    If j2 = J Then
                        dblVals(selI) = 0.0
                        dblVals2(selI) = 1.0
                    Else
                        dblVals(selI) = 0.0
                        dblVals2(selI) = 0.0
                    End If
                    selI += 1
                Next

                limI = selI

                If I < opt_NCs.Count - 1 Then
                    For selJ = limI To NumNutrConstr - 1
                        selVals(selJ) = selJ + 1
                        dblVals(selJ) = 0.0
                        selVals2(selJ) = selJ + 1
                        dblVals2(selJ) = 0.0
                    Next
                End If

                ' selI is the count of entries written, which ends at this group's last slack
                ' column.
                lpsolve55.add_constraintex(NumTotRows, selI, dblVals, selVals, lpsolve55.lpsolve_constr_types.GE, opt_NCs(I)(J).RHS_LB)
                lpsolve55.add_constraintex(NumTotRows, selI, dblVals2, selVals2, lpsolve55.lpsolve_constr_types.LE, opt_NCs(I)(J).RHS_UB)

            Next
        Next

        ' The arrays are cleared once and reused for every feed's row pair below; each pass
        ' rewrites every position it uses except the nutrient slack region.
        ReDim selVals(NumNutrConstr - 1)
        ReDim dblVals(NumNutrConstr - 1)
        ReDim selVals2(NumNutrConstr - 1)
        ReDim dblVals2(NumNutrConstr - 1)

        ' One GE/LE row pair per unique feed ties the groups together. Every column for that feed,
        ' in any group, takes that group's NForNormalization as its coefficient, so the rows bound
        ' the sum over groups of N times amount. Example: groups with N = 160 and 80 feeding 2 and
        ' 3 of the feed give 320 + 240 = 560, which is compared with opt_MinTotalAmounts and
        ' opt_MaxTotalAmounts.
        For I = 0 To UniqueFeedIDs.Count - 1
            FdID = UniqueFeedIDs(I)
            selI = 0
            For J As Int32 = 0 To opt_FeedIDs.Count - 1
                If opt_FeedIDs(J).Count > 0 Then
                    For j2 As Int32 = 0 To opt_FeedIDs(J).Count - 1
                        If opt_FeedIDs(J)(j2) = FdID Then
                            selVals(selI) = selI + 1
                            dblVals(selI) = opt_NumAnimals(J)(j2)
                            selVals2(selI) = selI + 1
                            dblVals2(selI) = opt_NumAnimals(J)(j2)
                        Else
                            selVals(selI) = selI + 1
                            dblVals(selI) = 0.0
                            selVals2(selI) = selI + 1
                            dblVals2(selI) = 0.0
                        End If
                        selI += 1
                    Next
                End If
            Next

            ' Jumps over the nutrient slack columns so the inventory slack pair lands after them,
            ' in UniqueFeedIDs order.
            selI += NumFeedRows

            ' The GE row gets +1 on this feed's "(Min)" column and the LE row +1 on its "(Max)"
            ' column; other feeds' slack columns get 0.
            For j2 As Int32 = 0 To UniqueFeedIDs.Count - 1
                selVals(selI) = selI + 1
                selVals2(selI) = selI + 1
                If UniqueFeedIDs(j2) = FdID Then
                    dblVals(selI) = 1.0
                    dblVals2(selI) = 0.0
                Else
                    dblVals(selI) = 0.0
                    dblVals2(selI) = 0.0
                End If
                selI += 1

                selVals(selI) = selI + 1
                selVals2(selI) = selI + 1
                If UniqueFeedIDs(j2) = FdID Then
                    dblVals(selI) = 0.0
                    dblVals2(selI) = 1.0
                Else
                    dblVals(selI) = 0.0
                    dblVals2(selI) = 0.0
                End If
                selI += 1
            Next

            ' With inventory ignored, the rows stay in the model with bounds of 0 and 10,000,000
            ' instead of the stock limits, so column and row counts do not change.
            If Not Ignore_Inventory Then
                lpsolve55.add_constraintex(NumTotRows, selI, dblVals, selVals, lpsolve55.lpsolve_constr_types.GE, opt_MinTotalAmounts(FdID))
                lpsolve55.add_constraintex(NumTotRows, selI, dblVals2, selVals2, lpsolve55.lpsolve_constr_types.LE, opt_MaxTotalAmounts(FdID))
            Else
                lpsolve55.add_constraintex(NumTotRows, selI, dblVals, selVals, lpsolve55.lpsolve_constr_types.GE, 0.0)
                lpsolve55.add_constraintex(NumTotRows, selI, dblVals2, selVals2, lpsolve55.lpsolve_constr_types.LE, 10000000.0)
            End If


        Next

        ' Row mode has to be off before the objective is set.
        lpsolve55.set_add_rowmode(NumTotRows, False)

        ReDim selVals(NumNutrConstr - 1)
        ReDim dblVals(NumNutrConstr - 1)
        selI = 0

        ' Feed columns take their opt_Costs value as the objective coefficient, in the same column
        ' order.
        For I = 0 To opt_Costs.Count - 1
            If opt_Costs(I).Count > 0 Then
                For J As Int32 = 0 To opt_Costs(I).Count - 1
                    selVals(selI) = selI + 1
                    dblVals(selI) = opt_Costs(I)(J)
                    selI += 1
                Next
            End If
        Next

        ' Every slack column costs 100000 per unit, far above feed costs, so the solver uses a
        ' slack only when the feed amounts alone cannot satisfy a row.
        For I = 0 To opt_NCs.Count - 1
            If opt_NCs(I).Count > 0 Then
                For J As Int32 = 0 To opt_NCs(I).Count - 1
                    selVals(selI) = selI + 1
                    dblVals(selI) = 100000.0
                    selI += 1
                    selVals(selI) = selI + 1
                    dblVals(selI) = 100000.0
                    selI += 1
                Next
            End If
        Next

        If UniqueFeedIDs.Count > 0 Then
            For I = 0 To UniqueFeedIDs.Count - 1
                selVals(selI) = selI + 1
                dblVals(selI) = 100000.0
                selI += 1
                selVals(selI) = selI + 1
                dblVals(selI) = 100000.0
                selI += 1
            Next
        End If
        ' set_obj_fnex returning False ends the run after the model is freed; no outputs or group
        ' copies are changed.
        If lpsolve55.set_obj_fnex(NumTotRows, selI, dblVals, selVals) = False Then
            Optimize = "Model is degenerative"
            lpsolve55.delete_lp(NumTotRows)
        Else
            ' SET OBJECTIVE DIRECTION TO MINIMIZE OBJECTIVE FUNCTION
            lpsolve55.set_minim(NumTotRows)

            ' WRITE OUT THE OPTIMIZER RESULTS TO THE FILE "MG_RESULTS.TXT"
            lpsolve55.set_outputfile(NumTotRows, My.Application.Info.DirectoryPath & "\MG_results.txt")

            'RUN THE OPTIMIZER
            Dim solveRet As lpsolve55.lpsolve_return = lpsolve55.solve(NumTotRows)
            ' Any status other than optimal or suboptimal frees the model and returns early,
            ' leaving the outputs, optCattle and OptimizerHasBeenRun as they were.
            If solveRet <> lpsolve55.lpsolve_return.OPTIMAL AndAlso solveRet <> lpsolve55.lpsolve_return.SUBOPTIMAL Then
                lpsolve55.delete_lp(NumTotRows)
                Return "No feasible solution"
            End If

            ' Writes the model to the output file set above.
            lpsolve55.print_lp(NumTotRows)

            ' Print the Duals and the objective coefficient ranges to MG_RESULTS_DUALS.TXT
            lpsolve55.set_outputfile(NumTotRows, My.Application.Info.DirectoryPath & "\MG_results_duals.txt")
            lpsolve55.print_duals(NumTotRows)

            ' FLATTEN LINEAR OPTIMIZER'S OUTPUT
            ' Feed amounts
            ' Objective coef ranges
            ' Duals

            DMamts = New List(Of List(Of Single))
            ' The ByRef outputs, apart from TotalDMsFed, are replaced by new lists.
            ObjFrom = New List(Of Single)
            ObjTill = New List(Of Single)
            ObjFromVal = New List(Of Single)
            ObjTillVal = New List(Of Single)
            Duals = New List(Of Single)
            DualsFrom = New List(Of Single)
            DualsTill = New List(Of Single)

            ' dblVals was resized to the column count before the objective was built, so it can
            ' take every column value.
            lpsolve55.get_variables(NumTotRows, dblVals)

            lpsolve55.get_sensitivity_objex(NumTotRows, dblColObjFrom, dblColObjTill, dblColObjFromVal, dblColObjTillVal)

            lpsolve55.get_sensitivity_rhs(NumTotRows, dblDuals, dblDualsFrom, dblDualsTill)


            optVals = New List(Of Single)

            ' All columns are copied, including the slack columns, so the feed values come first
            ' in optVals in column order.
            For I = 1 To NumNutrConstr
                optVals.Add(dblVals(I - 1))
                ObjFrom.Add(dblColObjFrom(I - 1))
                ObjTill.Add(dblColObjTill(I - 1))
                ObjFromVal.Add(dblColObjFromVal(I - 1))
                ObjTillVal.Add(dblColObjTillVal(I - 1))
            Next I

            Dim optValCtr As Int32
            Dim feedDM_Amt As Single
            ' The counter runs across all groups without resetting, matching the group-by-group
            ' column order.
            optValCtr = -1
            optCattle = New List(Of clsCattle)
            opt_Evaluations = New List(Of String)


            For f As Int32 = 0 To opt_FeedIDs.Count - 1
                feedDM_Amt = 0.0F
                Dim feedDMs As New List(Of Single)
                Dim recipeFIDs As New List(Of String)
                ' orgCattle(f) is paired with opt_FeedIDs(f) by index, which holds because
                ' Initialize filled both in the same loop.
                Dim numF As Int32 = orgCattle(f).Ration.Recipe.Feeds.Count
                For j As Int32 = 0 To numF - 1
                    recipeFIDs.Add(orgCattle(f).Ration.Recipe.FeedID(j))
                Next
                Dim recipeFCtr As Int32 = 0

                If opt_FeedIDs(f).Count > 0 Then
                    For j As Int32 = 0 To numF - 1
                        ' Walks the recipe and takes the next column value only when the next
                        ' optimized feed ID matches this recipe feed; other recipe feeds get 0.
                        ' Example: recipe A, B, C with columns A and C gives [xA, 0, xC]. This
                        ' works only if opt_FeedIDs(f) follows recipe order.
                        If recipeFCtr < opt_FeedIDs(f).Count AndAlso opt_FeedIDs(f)(recipeFCtr) = recipeFIDs(j) Then
                            optValCtr += 1
                            recipeFCtr += 1
                            feedDMs.Add(optVals(optValCtr))
                            feedDM_Amt += optVals(optValCtr)
                        Else
                            feedDMs.Add(0.0F)
                        End If
                    Next
                    ' Only groups with columns append, so DMamts and TotalDMsFed are indexed over
                    ' those groups alone.
                    DMamts.Add(feedDMs)
                    TotalDMsFed.Add(feedDM_Amt)
                End If

                ' A fresh copy of the original group takes the solved proportions and the summed
                ' intake, then is fully evaluated. A group with no columns gets an empty list and
                ' an intake of 0.
                Dim optC As clsCattle = New clsCattle(orgCattle(f), "N/A", True)
                optC.Ration.Recipe.Compute_perDMs(feedDMs)
                optC.Set_TotalDMFed(feedDM_Amt)
                optC.Evaluate_All = True
                optC.Evaluate()
                ' The copy keeps the original Location and Name, so this rebuilt key finds the
                ' rows stored in Initialize.
                NCevals = Evaluate_Group_Nutrient_Constraints(optC, linNCs(optC.Location & "||" & optC.Name))
                opt_Evaluations.Add(NCevals)


                optCattle.Add(optC)

            Next

            ' Duals arrive as one entry per row followed by one per column, in the order sized
            ' earlier.
            For I = 0 To dblDuals.Length - 1
                Duals.Add(dblDuals(I))
                DualsFrom.Add(dblDualsFrom(I))
                DualsTill.Add(dblDualsTill(I))
            Next

            ' Each solved recipe is copied into every inventory group with the same recipe name,
            ' but only the group with the same location and name also gets the new intake; other
            ' groups on the recipe keep theirs.
            If optCattle.Count > 0 Then
                For I = 0 To optCattle.Count - 1
                    Dim locL As String = optCattle(I).Location
                    Dim nameL As String = optCattle(I).Name
                    Dim rcpNameL As String = optCattle(I).Ration.Recipe.Name
                    Dim recA As New clsRecipe(optCattle(I).Ration.Recipe, "")
                    Dim dmtF As Single = optCattle(I).TotalDMFed

                    For J As Int32 = 0 To inv_optCattle.Count - 1
                        Dim locL2 As String = inv_optCattle(J).Location
                        Dim nameL2 As String = inv_optCattle(J).Name
                        If inv_optCattle(J).Ration.Recipe.Name = rcpNameL Then
                            inv_optCattle(J).Set_Recipe(recA)
                            If locL2 = locL AndAlso nameL2 = nameL Then inv_optCattle(J).Set_TotalDMFed(dmtF)
                        End If
                    Next
                Next
            End If

            dblVals = Nothing
            selVals = Nothing
            dblColObjFrom = Nothing
            dblColObjTill = Nothing
            dblColObjFromVal = Nothing
            dblColObjTillVal = Nothing
            dblDuals = Nothing
            dblDualsFrom = Nothing
            dblDualsTill = Nothing

            ' Any error while freeing the model is swallowed so a solved result is still returned.
            Try
                lpsolve55.delete_lp(NumTotRows)
            Catch ex As Exception

            End Try

            ' Set only here, after outputs and group copies are complete.
            OptimizerHasBeenRun = True
            Optimize = "OK"

        End If
    End Function

    ''' <summary>
    ''' Builds the same model as Optimize with four differences. The stock limits always apply; an
    ''' upper bound of 0 leaves a column unbounded; nutrient rows are written densely for every
    ''' earlier column; and results map to groups in column order. It also leaves inv_optCattle,
    ''' each copy's intake and OptimizerHasBeenRun unchanged, and appends to TotalDMsFed.
    ''' </summary>
    Public Function Optimize2(ByRef DMamts As List(Of List(Of Single)), ByRef ObjFrom As List(Of Single), ByRef ObjTill As List(Of Single), ByRef ObjFromVal As List(Of Single), ByRef ObjTillVal As List(Of Single), ByRef Duals As List(Of Single), ByRef DualsFrom As List(Of Single), ByRef DualsTill As List(Of Single), ByRef TotalDMsFed As List(Of Single)) As String
        Dim Confs As New List(Of String)
        Dim dblVals() As Double

        Dim dblColObjFrom() As Double
        Dim dblColObjTill() As Double
        Dim dblColObjFromVal() As Double
        Dim dblColObjTillVal() As Double

        Dim dblDuals() As Double
        Dim dblDualsFrom() As Double
        Dim dblDualsTill() As Double

        Dim dblVals2() As Double
        Dim I As Int32
        Dim colCntr As Int32
        Dim NumNutrConstr As Int32
        Dim NumFeedRows As Int32
        Dim NumTotRows As Int32
        Dim selVals() As Int32
        Dim selVals2() As Int32
        Dim selI As Int16
        Dim selJ As Int32
        Dim FdID As String
        Dim limI As Int16
        Dim intI As Int32

        Dim NCevals As String
        Dim optVals As List(Of Single)

        lpsolve55.Init(".")

        NumNutrConstr = 0
        If opt_Costs.Count > 0 Then
            For I = 0 To opt_Costs.Count - 1
                If opt_Costs(I).Count > 0 Then NumNutrConstr += opt_Costs(I).Count
            Next
        End If


        NumFeedRows = 0
        If opt_NCs.Count > 0 Then
            For I = 0 To opt_NCs.Count - 1
                If opt_NCs(I).Count > 0 Then
                    NumNutrConstr += opt_NCs(I).Count * 2
                    NumFeedRows += opt_NCs(I).Count * 2
                End If
            Next
        End If

        UniqueFeedIDs = New List(Of String)

        For I = 0 To opt_FeedIDs.Count - 1
            If opt_FeedIDs(I).Count > 0 Then
                For j As Int32 = 0 To opt_FeedIDs(I).Count - 1
                    If Not UniqueFeedIDs.Contains(opt_FeedIDs(I)(j)) Then
                        UniqueFeedIDs.Add(opt_FeedIDs(I)(j))
                    End If
                Next
            End If
        Next

        NumNutrConstr += UniqueFeedIDs.Count * 2

        NumTotRows = lpsolve55.make_lp(0, NumNutrConstr)

        Dim colLabel As String

        colCntr = 0  ' Make columns named, not anonymous
        colLabel = ""
        Dim colTitle As String

        For I = 0 To opt_FeedIDs.Count - 1
            If opt_FeedIDs(I).Count > 0 Then
                For f As Int32 = 0 To opt_FeedIDs(I).Count - 1
                    colCntr += 1
                    colTitle = CStr(I) & ":" & GetFeedName(opt_FeedIDs(I)(f))
                    lpsolve55.set_col_name(NumTotRows, colCntr, colTitle)
                Next
            End If
        Next

        For I = 0 To opt_NCs.Count - 1
            If opt_NCs(I).Count > 0 Then
                For J As Int32 = 0 To opt_NCs(I).Count - 1
                    colCntr += 1
                    colLabel = Get_NC_Label(opt_NCs(I)(J).Name)
                    Confs.Add(CStr(I) & ":" & colLabel)
                    colTitle = CStr(I) & ":" & colLabel
                    lpsolve55.set_col_name(NumTotRows, colCntr, colTitle)


                    colCntr += 1
                    colLabel = Get_NC_Label(opt_NCs(I)(J).Name)
                    Confs.Add(CStr(I) & ":" & colLabel)
                    colTitle = CStr(I) & ":" & colLabel
                    lpsolve55.set_col_name(NumTotRows, colCntr, colTitle)

                Next
            End If
        Next

        Dim UnitMinLabel As String
        Dim UnitMaxLabel As String

        For I = 0 To UniqueFeedIDs.Count - 1
            colCntr += 1
            UnitMinLabel = UniqueFeedIDs(I) & " (Min)"
            lpsolve55.set_col_name(NumTotRows, colCntr, UnitMinLabel)

            colCntr += 1
            UnitMaxLabel = UniqueFeedIDs(I) & " (Max)"
            lpsolve55.set_col_name(NumTotRows, colCntr, UnitMaxLabel)
        Next I
        colCntr -= 1


        dblColObjFrom = New Double((NumNutrConstr - 1)) {}
        dblColObjTill = New Double((NumNutrConstr - 1)) {}
        dblColObjFromVal = New Double((NumNutrConstr - 1)) {}
        dblColObjTillVal = New Double((NumNutrConstr - 1)) {}

        dblDuals = New Double((NumNutrConstr + NumFeedRows + UniqueFeedIDs.Count * 2 - 1)) {}
        dblDualsFrom = New Double((NumNutrConstr + NumFeedRows + UniqueFeedIDs.Count * 2 - 1)) {}
        dblDualsTill = New Double((NumNutrConstr + NumFeedRows + UniqueFeedIDs.Count * 2 - 1)) {}


        lpsolve55.set_add_rowmode(NumTotRows, True)

        colCntr = 0
        For I = 0 To opt_Feed_LBs.Count - 1
            If opt_Feed_LBs(I).Count > 0 Then
                For J As Int32 = 0 To opt_Feed_LBs(I).Count - 1
                    colCntr += 1
                    If opt_Feed_LBs(I)(J) > 0.0 Then
                        lpsolve55.set_lowbo(NumTotRows, colCntr, opt_Feed_LBs(I)(J))
                    End If
                Next
            End If
        Next
        colCntr = 0
        For I = 0 To opt_Feed_UBs.Count - 1
            If opt_Feed_UBs(I).Count > 0 Then
                For J As Int32 = 0 To opt_Feed_UBs(I).Count - 1
                    colCntr += 1
                    ' Only positive maximums are set here, so a stored maximum of 0 leaves that
                    ' column without an upper bound.
                    If opt_Feed_UBs(I)(J) > 0.0 Then lpsolve55.set_upbo(NumTotRows, colCntr, opt_Feed_UBs(I)(J))
                Next
            End If
        Next


        ' The arrays are cleared and zero-filled once per group, with every position holding a
        ' valid column index; each constraint in the group then overwrites the same positions.
        For I = 0 To opt_NCs.Count - 1
            ReDim selVals(NumNutrConstr - 1)
            ReDim dblVals(NumNutrConstr - 1)
            ReDim selVals2(NumNutrConstr - 1)
            ReDim dblVals2(NumNutrConstr - 1)
            ' Find out what the starting colCntr value should be

            intI = 0

            If I > 0 Then
                For intJ As Int32 = 0 To I - 1
                    intI += (opt_FeedIDs(intJ).Count)
                Next
            End If

            If NumNutrConstr > 0 Then
                For selJ = 0 To NumNutrConstr - 1
                    selVals(selJ) = selJ + 1
                    dblVals(selJ) = 0.0
                    selVals2(selJ) = selJ + 1
                    dblVals2(selJ) = 0.0
                Next
            End If

            For J As Int32 = 0 To opt_NCs(I).Count - 1
                ' Coefficients start at this group's first feed column.
                selI = intI
                For selJ = 0 To opt_NCs(I)(J).Coefs.Count - 1
                    selVals(selI) = selI + 1
                    dblVals(selI) = opt_NCs(I)(J).Coefs(selJ)
                    selVals2(selI) = selI + 1
                    dblVals2(selI) = opt_NCs(I)(J).Coefs(selJ)
                    selI += 1
                Next

                ' selI becomes the total feed column count plus two per nutrient constraint of
                ' earlier groups, the position of this group's first slack column.
                selI = 0
                For intJ As Int32 = 0 To opt_FeedIDs.Count - 1
                    selI += opt_FeedIDs(intJ).Count
                Next
                For intJ As Int32 = 0 To I - 1
                    selI += opt_NCs(intJ).Count * 2
                Next

                For selJ = 0 To opt_NCs(I).Count - 1
                    selVals(selI) = selI + 1
                    selVals2(selI) = selI + 1
                    If selJ = J Then
                        dblVals(selI) = 1.0
                        dblVals2(selI) = 0.0
                    Else
                        dblVals(selI) = 0.0
                        dblVals2(selI) = 0.0
                    End If
                    selI += 1
                    selVals(selI) = selI + 1
                    selVals2(selI) = selI + 1
                    If selJ = J Then
                        dblVals(selI) = 0.0
                        dblVals2(selI) = 1.0
                    Else
                        dblVals(selI) = 0.0
                        dblVals2(selI) = 0.0
                    End If
                    selI += 1
                Next


                limI = selI

                If I < opt_NCs.Count - 1 Then
                    For selJ = limI To NumNutrConstr - 1
                        selVals(selJ) = selJ + 1
                        dblVals(selJ) = 0.0
                        selVals2(selJ) = selJ + 1
                        dblVals2(selJ) = 0.0
                    Next
                End If

                lpsolve55.add_constraintex(NumTotRows, selI, dblVals, selVals, lpsolve55.lpsolve_constr_types.GE, opt_NCs(I)(J).RHS_LB)
                lpsolve55.add_constraintex(NumTotRows, selI, dblVals2, selVals2, lpsolve55.lpsolve_constr_types.LE, opt_NCs(I)(J).RHS_UB)
            Next
        Next
        ReDim selVals(NumNutrConstr - 1)
        ReDim dblVals(NumNutrConstr - 1)
        ReDim selVals2(NumNutrConstr - 1)
        ReDim dblVals2(NumNutrConstr - 1)
        For I = 0 To UniqueFeedIDs.Count - 1
            FdID = UniqueFeedIDs(I)

            selI = 0
            For J As Int32 = 0 To opt_FeedIDs.Count - 1
                If opt_FeedIDs(J).Count > 0 Then
                    For j2 As Int32 = 0 To opt_FeedIDs(J).Count - 1
                        If opt_FeedIDs(J)(j2) = FdID Then
                            selVals(selI) = selI + 1
                            dblVals(selI) = opt_NumAnimals(J)(j2)
                            selVals2(selI) = selI + 1
                            dblVals2(selI) = opt_NumAnimals(J)(j2)
                        Else
                            selVals(selI) = selI + 1
                            dblVals(selI) = 0.0
                            selVals2(selI) = selI + 1
                            dblVals2(selI) = 0.0
                        End If

                        selI += 1

                    Next
                End If
            Next

            selI = selI + NumFeedRows

            For j2 As Int32 = 0 To UniqueFeedIDs.Count - 1
                selVals(selI) = selI + 1
                selVals2(selI) = selI + 1
                If UniqueFeedIDs(j2) = FdID Then
                    dblVals(selI) = 1.0
                    dblVals2(selI) = 0.0
                Else
                    dblVals(selI) = 0.0
                    dblVals2(selI) = 0.0
                End If

                selI += 1
                selVals(selI) = selI + 1
                selVals2(selI) = selI + 1
                If UniqueFeedIDs(j2) = FdID Then
                    dblVals(selI) = 0.0
                    dblVals2(selI) = 1.0
                Else
                    dblVals(selI) = 0.0
                    dblVals2(selI) = 0.0
                End If

                selI += 1

            Next

            ' There is no Ignore_Inventory option here; each feed's pair always uses the limits
            ' from Initialize or Feed_Edited.
            lpsolve55.add_constraintex(NumTotRows, selI, dblVals, selVals, lpsolve55.lpsolve_constr_types.GE, opt_MinTotalAmounts(FdID))
            lpsolve55.add_constraintex(NumTotRows, selI, dblVals2, selVals2, lpsolve55.lpsolve_constr_types.LE, opt_MaxTotalAmounts(FdID))
        Next

        lpsolve55.set_add_rowmode(NumTotRows, False)

        ReDim selVals(NumNutrConstr - 1)
        ReDim dblVals(NumNutrConstr - 1)
        selI = 0


        For I = 0 To opt_Costs.Count - 1
            If opt_Costs(I).Count > 0 Then
                For J As Int32 = 0 To opt_Costs(I).Count - 1
                    selVals(selI) = selI + 1
                    dblVals(selI) = opt_Costs(I)(J)
                    selI += 1
                Next
            End If
        Next

        For I = 0 To opt_NCs.Count - 1
            If opt_NCs(I).Count > 0 Then
                For J As Int32 = 0 To opt_NCs(I).Count - 1
                    selVals(selI) = selI + 1
                    dblVals(selI) = 100000.0
                    selI += 1
                    selVals(selI) = selI + 1
                    dblVals(selI) = 100000.0
                    selI += 1
                Next
            End If
        Next
        If UniqueFeedIDs.Count > 0 Then
            For I = 0 To UniqueFeedIDs.Count - 1
                selVals(selI) = selI + 1
                dblVals(selI) = 100000.0
                selI += 1
                selVals(selI) = selI + 1
                dblVals(selI) = 100000.0
                selI += 1
            Next
        End If
        If lpsolve55.set_obj_fnex(NumTotRows, selI, dblVals, selVals) = False Then
            Optimize2 = "Model is degenerative"
            lpsolve55.delete_lp(NumTotRows)
        Else
            lpsolve55.set_minim(NumTotRows)

            ' WRITE OUT THE OPTIMIZER RESULTS TO THE FILE "MG_RESULTS.TXT"
            lpsolve55.set_outputfile(NumTotRows, My.Application.Info.DirectoryPath & "\MG_results.txt")

            'RUN THE OPTIMIZER
            Dim solveRet As lpsolve55.lpsolve_return = lpsolve55.solve(NumTotRows)
            If solveRet <> lpsolve55.lpsolve_return.OPTIMAL AndAlso solveRet <> lpsolve55.lpsolve_return.SUBOPTIMAL Then
                lpsolve55.delete_lp(NumTotRows)
                Return "No feasible solution"
            End If

            lpsolve55.print_lp(NumTotRows)

            ' Print the Duals and the objective coefficient ranges to MG_RESULTS_DUALS.TXT
            lpsolve55.set_outputfile(NumTotRows, My.Application.Info.DirectoryPath & "\MG_results_duals.txt")
            lpsolve55.print_duals(NumTotRows)

            DMamts = New List(Of List(Of Single))
            ObjFrom = New List(Of Single)
            ObjTill = New List(Of Single)
            ObjFromVal = New List(Of Single)
            ObjTillVal = New List(Of Single)
            Duals = New List(Of Single)
            DualsFrom = New List(Of Single)
            DualsTill = New List(Of Single)

            lpsolve55.get_variables(NumTotRows, dblVals)

            lpsolve55.get_sensitivity_objex(NumTotRows, dblColObjFrom, dblColObjTill, dblColObjFromVal, dblColObjTillVal)
            lpsolve55.get_sensitivity_rhs(NumTotRows, dblDuals, dblDualsFrom, dblDualsTill)


            optVals = New List(Of Single)

            For I = 1 To NumNutrConstr
                optVals.Add(dblVals(I - 1))
                ObjFrom.Add(dblColObjFrom(I - 1))
                ObjTill.Add(dblColObjTill(I - 1))
                ObjFromVal.Add(dblColObjFromVal(I - 1))
                ObjTillVal.Add(dblColObjTillVal(I - 1))
            Next I

            Dim optValCtr As Int32
            Dim feedDM_Amt As Single

            optValCtr = -1
            optCattle = New List(Of clsCattle)
            opt_Evaluations = New List(Of String)

            For f As Int32 = 0 To opt_FeedIDs.Count - 1
                feedDM_Amt = 0.0F

                Dim feedDMs As New List(Of Single)
                If opt_FeedIDs(f).Count > 0 Then
                    ' Column values are taken straight in opt_FeedIDs order, with no zeros for
                    ' recipe feeds that have no column, so Compute_perDMs gets one value per
                    ' column.
                    For j As Int32 = 0 To opt_FeedIDs(f).Count - 1
                        optValCtr += 1
                        feedDMs.Add(optVals(optValCtr))
                        feedDM_Amt += optVals(optValCtr)
                    Next
                    DMamts.Add(feedDMs)
                    TotalDMsFed.Add(feedDM_Amt)
                End If

                ' Unlike Optimize, the copy keeps the original TotalDMFed; the summed amount only
                ' reaches TotalDMsFed.
                Dim optC As New clsCattle(orgCattle(f), "N/A", True)
                optC.Ration.Recipe.Compute_perDMs(feedDMs)
                optC.Evaluate_All = True
                optC.Evaluate()
                NCevals = Evaluate_Group_Nutrient_Constraints(optC, linNCs(optC.Location & "||" & optC.Name))
                opt_Evaluations.Add(NCevals)
                optCattle.Add(optC)
            Next

            For I = 0 To dblDuals.Length - 1
                Duals.Add(dblDuals(I))
                DualsFrom.Add(dblDualsFrom(I))
                DualsTill.Add(dblDualsTill(I))
            Next

            dblVals = Nothing
            selVals = Nothing
            dblColObjFrom = Nothing
            dblColObjTill = Nothing
            dblColObjFromVal = Nothing
            dblColObjTillVal = Nothing
            dblDuals = Nothing
            dblDualsFrom = Nothing
            dblDualsTill = Nothing
            Try
                lpsolve55.delete_lp(NumTotRows)
            Catch ex As Exception

            End Try
            ' Returns without touching inv_optCattle or OptimizerHasBeenRun.
            Optimize2 = "OK"

        End If
    End Function

    ''' <summary>
    ''' For each constraint row, computes the group's current value, compares it with the row's
    ''' minimum and maximum, and returns text listing the misses or stating that all are met. A
    ''' Nothing group returns "NO SOLUTION".
    ''' </summary>
    Public Function Evaluate_Group_Nutrient_Constraints(ByVal optC As clsCattle, ByVal NCs As List(Of linNC)) As String
        Dim retString As String = ""
        Dim n_label As String = ""

        Dim val, val_min, val_max As Single

        Dim confs As New List(Of String)
        Dim cons As New List(Of String)
        Dim meets_constrains As New List(Of String)
        Dim NC_Conds As New List(Of String)

        If optC Is Nothing Then
            Evaluate_Group_Nutrient_Constraints = "NO SOLUTION"
        Else
            Dim condStr As String

            For c As Int32 = 0 To NCs.Count - 1

                n_label = Get_NC_Label(NCs(c).Name)
                val_min = NCs(c).perMin
                val_max = NCs(c).perMax
                Select Case NCs(c).Name
                    Case "DMI"
                        ' Intake and both bounds are converted with DisplayWeight so all three are
                        ' compared in the same display units.
                        val = DisplayWeight(optC.TotalDMFed)
                        val_min = DisplayWeight(val_min)
                        val_max = DisplayWeight(val_max)
                    Case "DM (%)"
                        If optC.TotalDMFed > 0.0F AndAlso optC.Ration.Recipe IsNot Nothing Then
                            ' Dry matter as a share of as-fed weight: 20 dry matter from 40 as-fed
                            ' gives 50. -999 is used when there is no intake or no recipe, and
                            ' falls below any ordinary minimum.
                            val = optC.TotalDMFed / optC.Ration.Recipe.Get_TotalAsFed(optC.TotalDMFed) * 100.0F
                        Else
                            val = -999.0F
                        End If
                    Case "ME"
                        ' Supply as a percentage of requirement: supply 30 against requirement 32
                        ' gives 93.75.
                        val = optC.MEng_Total_Supply / optC.MEng_Total_Req * 100.0F
                    Case "MP"
                        val = optC.MP_Total_Supply / optC.MP_Total_Req * 100.0F
                    Case "MP Supply (g)"
                        val = optC.MP_Total_Supply
                    Case "Rumen NH3"
                        val = optC.GIT.Rumen.perNH3Req
                    Case "Peptides"
                        val = optC.GIT.Rumen.perPepReq
                    Case "NFC"
                        ' The intake is divided by 1000 before the ratio: 8000 with 20 of dry
                        ' matter gives 8000 / 1000 / 20 × 100 = 40.
                        val = optC.GIT.Total_NFC_Intake / 1000.0F / optC.TotalDMFed * 100.0F
                    Case "peNDF"
                        val = optC.GIT.Total_peNDF_Intake / optC.TotalDMFed * 100.0F
                    Case "NDF (%DM)"
                        If optC.TotalDMFed > 0.0F Then
                            val = optC.GIT.Total_NDF_Intake / optC.TotalDMFed * 100.0F
                        Else
                            val = -999.0F
                        End If
                    Case "Lactic"
                        val = optC.GIT.Total_Lactic_Intake / optC.TotalDMFed * 100.0F
                    Case "Sugar"
                        val = optC.GIT.Total_Sugar_Intake / optC.TotalDMFed * 100.0F
                    Case "Starch"
                        val = optC.GIT.Total_Starch_Intake / optC.TotalDMFed * 100.0F
                    Case "Sol. Fiber"
                        val = optC.GIT.Total_SolFiber_Intake / optC.TotalDMFed * 100.0F
                    Case "CHO-C"
                        If optC.GIT.Total_CHO_C_Intake > 0.0F Then
                            val = optC.GIT.Total_CHO_C_Intake
                        Else
                            val = -999.0F
                        End If
                    Case "EE"
                        val = optC.GIT.Total_EE_Intake / 1000.0F / optC.TotalDMFed * 100.0F
                    Case "MET (%Rqd)"
                        ' Indexes 0 to 9 follow MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP,
                        ' the same order used in the %MP and gram cases below.
                        val = optC.AA_per_Req(0)
                    Case "LYS (%Rqd)"
                        val = optC.AA_per_Req(1)
                    Case "ARG (%Rqd)"
                        val = optC.AA_per_Req(2)
                    Case "THR (%Rqd)"
                        val = optC.AA_per_Req(3)
                    Case "LEU (%Rqd)"
                        val = optC.AA_per_Req(4)
                    Case "ILE (%Rqd)"
                        val = optC.AA_per_Req(5)
                    Case "VAL (%Rqd)"
                        val = optC.AA_per_Req(6)
                    Case "HIS (%Rqd)"
                        val = optC.AA_per_Req(7)
                    Case "PHE (%Rqd)"
                        val = optC.AA_per_Req(8)
                    Case "TRP (%Rqd)"
                        val = optC.AA_per_Req(9)
                    Case "MET (%MP)"
                        val = optC.GIT.AA_to_MP(0)
                    Case "LYS (%MP)"
                        val = optC.GIT.AA_to_MP(1)
                    Case "ARG (%MP)"
                        val = optC.GIT.AA_to_MP(2)
                    Case "THR (%MP)"
                        val = optC.GIT.AA_to_MP(3)
                    Case "LEU (%MP)"
                        val = optC.GIT.AA_to_MP(4)
                    Case "ILE (%MP)"
                        val = optC.GIT.AA_to_MP(5)
                    Case "VAL (%MP)"
                        val = optC.GIT.AA_to_MP(6)
                    Case "HIS (%MP)"
                        val = optC.GIT.AA_to_MP(7)
                    Case "PHE (%MP)"
                        val = optC.GIT.AA_to_MP(8)
                    Case "TRP (%MP)"
                        val = optC.GIT.AA_to_MP(9)
                    Case "MET (g)"
                        ' Gram amounts are the amino-acid share of MP times MP supply: 2.5 with a
                        ' supply of 2000 gives 2.5 / 100 × 2000 = 50.
                        val = optC.GIT.AA_to_MP(0) / 100.0F * optC.MP_Total_Supply
                    Case "LYS (g)"
                        val = optC.GIT.AA_to_MP(1) / 100.0F * optC.MP_Total_Supply
                    Case "ARG (g)"
                        val = optC.GIT.AA_to_MP(2) / 100.0F * optC.MP_Total_Supply
                    Case "THR (g)"
                        val = optC.GIT.AA_to_MP(3) / 100.0F * optC.MP_Total_Supply
                    Case "LEU (g)"
                        val = optC.GIT.AA_to_MP(4) / 100.0F * optC.MP_Total_Supply
                    Case "ILE (g)"
                        val = optC.GIT.AA_to_MP(5) / 100.0F * optC.MP_Total_Supply
                    Case "VAL (g)"
                        val = optC.GIT.AA_to_MP(6) / 100.0F * optC.MP_Total_Supply
                    ' Select Case compares strings case-sensitively by default, so both spellings
                    ' are handled and give the same value.
                    Case "Val (g)"
                        val = optC.GIT.AA_to_MP(6) / 100.0F * optC.MP_Total_Supply
                    Case "HIS (g)"
                        val = optC.GIT.AA_to_MP(7) / 100.0F * optC.MP_Total_Supply
                    Case "PHE (g)"
                        val = optC.GIT.AA_to_MP(8) / 100.0F * optC.MP_Total_Supply
                    Case "TRP (g)"
                        val = optC.GIT.AA_to_MP(9) / 100.0F * optC.MP_Total_Supply
                    Case "Ash"
                        val = optC.GIT.AshConc * 100.0F
                    Case "Forage (%DM)"
                        val = optC.GIT.Total_Forage_Intake / optC.TotalDMFed * 100.0F
                    Case "ForageNDF (%NDF)"
                        If optC.GIT.Total_NDF_Intake > 0.0F Then
                            val = optC.GIT.Total_ForageNDF_Intake / optC.GIT.Total_NDF_Intake * 100.0F
                        Else
                            val = CSng(-999.0)
                        End If
                    Case "ForageNDF (%BW)"
                        If optC.FBW > 0.0F Then
                            val = optC.GIT.Total_ForageNDF_Intake / optC.FBW * 100.0F
                        Else
                            val = -999.0F
                        End If
                    Case "NDF"
                        If optC.TotalDMFed > 0.0F Then
                            val = optC.GIT.Total_NDF_Intake / optC.TotalDMFed * 100.0F
                        Else
                            val = -999.0F
                        End If
                    Case "CP (%)"
                        If optC.TotalDMFed > 0.0F Then
                            val = optC.GIT.Total_CP_Intake / optC.TotalDMFed * 100.0F
                        Else
                            val = -999.0F
                        End If
                    Case "SP"
                        If optC.GIT.Total_CP_Intake > 0.0F Then
                            val = optC.GIT.Total_SP_Intake / optC.GIT.Total_CP_Intake * 100.0F
                        Else
                            val = -999.0F
                        End If
                    Case "Ca (%DM)"
                        val = optC.GIT.per_Ca_Total
                    Case "P (%DM)"
                        val = optC.GIT.per_P_Total
                    Case "K (%DM)"
                        val = optC.GIT.per_K_Total
                    Case "Mg (%DM)"
                        val = optC.GIT.per_Mg_Total
                    Case "S (%DM)"
                        val = optC.GIT.per_S_Total
                    Case "Na (%DM)"
                        val = optC.GIT.per_Na_Total
                    Case "Cl (%DM)"
                        val = optC.GIT.per_Cl_Total
                    Case "Fe (ppm)"
                        val = optC.GIT.ppm_Fe_Total
                    Case "Zn (ppm)"
                        val = optC.GIT.ppm_Zn_Total
                    Case "Co (ppm)"
                        val = optC.GIT.ppm_Co_Total
                    Case "I (ppm)"
                        val = optC.GIT.ppm_I_Total
                    Case "Mn (ppm)"
                        val = optC.GIT.ppm_Mn_Total
                    Case "Se (ppm)"
                        val = optC.GIT.ppm_Se_Total
                    Case "Cu (ppm)"
                        val = optC.GIT.ppm_Cu_Total
                    Case "Vit-A"
                        ' Vitamin concentrations go through DisplayPerWeight, while their bounds
                        ' are used unconverted.
                        val = DisplayPerWeight(optC.GIT.KIU_kg_VitA_Total)
                    Case "Vit-D"
                        val = DisplayPerWeight(optC.GIT.KIU_kg_VitD_Total)
                    Case "Vit-E"
                        val = DisplayPerWeight(optC.GIT.IU_kg_VitE_Total)
                    Case "Ca (g)"
                        val = optC.GIT.Ca_Total
                    Case "P (g)"
                        val = optC.GIT.P_Total
                    Case "K (g)"
                        val = optC.GIT.K_Total
                    Case "Mg (g)"
                        val = optC.GIT.Mg_Total
                    Case "S (g)"
                        val = optC.GIT.S_Total
                    Case "Na (g)"
                        val = optC.GIT.Na_Total
                    Case "Cl (g)"
                        val = optC.GIT.Cl_Total
                    Case "Fe (mg)"
                        val = optC.GIT.Fe_Total
                    Case "Zn (mg)"
                        val = optC.GIT.Zn_Total
                    Case "Co (mg)"
                        val = optC.GIT.Co_Total
                    Case "I (mg)"
                        val = optC.GIT.I_Total
                    Case "Mn (mg)"
                        val = optC.GIT.Mn_Total
                    Case "Se (mg)"
                        val = optC.GIT.Se_Total
                    Case "Cu (mg)"
                        val = optC.GIT.Cu_Total
                    Case "Vit-A (KIU)"
                        ' A per-kilogram concentration times dry-matter intake gives the daily
                        ' total: 50 per kg at 20 gives 1000.
                        val = optC.GIT.KIU_kg_VitA_Total * optC.TotalDMFed
                    Case "Vit-D (KIU)"
                        val = optC.GIT.KIU_kg_VitD_Total * optC.TotalDMFed
                    Case "Vit-E (IU)"
                        val = optC.GIT.IU_kg_VitE_Total * optC.TotalDMFed
                    Case "Biotin (ppm)"
                        val = optC.GIT.Biotin_DietConc
                    Case "Niacin (%DM)"
                        val = optC.GIT.per_Niacin_Total
                    Case "Chromium (%DM)"
                        val = optC.GIT.Chromium_DietConc
                    Case "Choline (ppm)"
                        val = optC.GIT.Choline_DietConc
                    Case "Monensin (mg/day)"
                        val = optC.GIT.Monensin_Total
                    Case "Monensin (ppm)"
                        ' Daily amount divided by dry-matter intake: 400 over 20 gives 20.
                        val = optC.GIT.Monensin_Total / optC.TotalDMFed
                    Case "DCAD1 (meq/kg)"
                        val = optC.DCAD1
                    Case "DCAD2 (meq/kg)"
                        val = optC.DCAD2
                    Case "Org_Zn (%Zn)"
                        val = optC.GIT.per_Org_Zinc
                    Case "Org_Se (%Se)"
                        val = optC.GIT.per_Org_Selenium
                    Case "Org_Co (%Co)"
                        val = optC.GIT.per_Org_Cobalt
                    Case "Org_Mn (%Mn)"
                        val = optC.GIT.per_Org_Manganese
                    Case "Org_Cu (%Cu)"
                        val = optC.GIT.per_Org_Copper
                    Case "Org_Chromium (%Chromium)"
                        val = optC.GIT.per_Org_Chromium
                    Case "Ca (%Rqd)"
                        ' These requirement shares are stored as fractions and scaled to percent:
                        ' 0.95 becomes 95.
                        val = optC.per_Ca_Req * 100.0F
                    Case "P (%Rqd)"
                        val = optC.per_P_Req * 100.0F
                    Case "K (%Rqd)"
                        val = optC.per_K_Req * 100.0F
                    Case "Mg (%Rqd)"
                        val = optC.per_Mg_Req * 100.0F
                    Case "S (%Rqd)"
                        val = optC.per_S_Req * 100.0F
                    Case "Na (%Rqd)"
                        val = optC.per_Na_Req * 100.0F
                    Case "Cl (%Rqd)"
                        val = optC.per_Cl_Req * 100.0F
                    Case "Fe (%Rqd)"
                        val = optC.per_Fe_Req * 100.0F
                    Case "Zn (%Rqd)"
                        val = optC.per_Zn_Req * 100.0F
                    Case "Co (%Rqd)"
                        val = optC.per_Co_Req * 100.0F
                    Case "I (%Rqd)"
                        val = optC.per_I_Req * 100.0F
                    Case "Mn (%Rqd)"
                        val = optC.per_Mn_Req * 100.0F
                    Case "Se (%Rqd)"
                        val = optC.per_Se_Req * 100.0F
                    Case "Cu (%Rqd)"
                        val = optC.per_Cu_Req * 100.0F
                    Case "Vit-A (%Rqd)"
                        val = optC.per_VitA_Req * 100.0F
                    Case "Vit-D (%Rqd)"
                        val = optC.per_VitD_Req * 100.0F
                    Case "Vit-E (%Rqd)"
                        val = optC.per_VitE_Req * 100.0F
                    Case "Ferm. CHO (%DM)"
                        ' Sums the four fermented fractions and scales them the same way as NFC:
                        ' 6000 total with 20 of dry matter gives 30.
                        val = (optC.GIT.Rumen.TotalRDCA4 + optC.GIT.Rumen.TotalRDCB1 + optC.GIT.Rumen.TotalRDCB2 + optC.GIT.Rumen.TotalRDCB3) / 1000.0F / optC.TotalDMFed * 100.0F
                    Case "Ferm. Fiber (%DM)"
                        val = optC.GIT.Rumen.TotalRDCB3 / 1000.0F / optC.TotalDMFed * 100.0F
                    Case "Ferm. Starch (%DM)"
                        val = optC.GIT.Rumen.TotalRDCB1 / 1000.0F / optC.TotalDMFed * 100.0F
                    Case "Ferm. Sugar (%DM)"
                        val = optC.GIT.Rumen.TotalRDCA4 / 1000.0F / optC.TotalDMFed * 100.0F
                    Case "Ferm. Sol. Fiber (%DM)"
                        val = optC.GIT.Rumen.TotalRDCB2 / 1000.0F / optC.TotalDMFed * 100.0F
                    Case Else
                        ' An unrecognised name is reported under its raw name with value 0 and
                        ' range 0 to 100, so it always counts as met.
                        n_label = NCs(c).Name
                        val = 0.0F
                        val_min = 0.0F
                        val_max = 100.0F
                End Select

                ' A miss must exceed the bound by more than 0.01. Against a minimum of 16, 15.995
                ' counts as met, while 15.98 is reported as "15.980 < 16.000" with the Min label.
                If val < val_min And val_min - val > 0.01 Then
                    confs.Add(n_label)
                    condStr = Format(val, "0.000") & " < " & Format(val_min, "0.000") & " (" & RM.GetString("Min") & ")"
                    cons.Add(condStr)
                ElseIf val > val_max And val - val_max > 0.01 Then
                    confs.Add(n_label)
                    condStr = Format(val, "0.000") & " > " & Format(val_max, "0.000") & " (" & RM.GetString("Max") & ")"
                    cons.Add(condStr)
                Else
                    meets_constrains.Add(n_label)
                    ' The met-constraint lists are built here but are not part of the returned
                    ' text.
                    condStr = Format(val_min, "0.000") & " (" & RM.GetString("Min") & ") >= " & Format(val, "0.000") & " <= " & Format(val_max, "0.000") & " (" & RM.GetString("Max") & ")"
                    NC_Conds.Add(condStr)
                End If

            Next

            ' Found a conflict
            If confs.Count = 0 Then
                ' Only missed constraints are listed in the returned text; met ones produce this
                ' single message.
                retString = RM.GetString("All of the constraints are met.")
            Else
                ' A heading and a blank line come first, then one "label:  value < bound" line per
                ' miss, joined by CRLF with no trailing break.
                retString += RM.GetString("The following constraints are not met:") & vbCrLf & vbCrLf
                For z As Int32 = 0 To confs.Count - 1
                    retString = retString & confs(z) & ":  " & cons(z)
                    If z < confs.Count - 1 Then retString = retString & vbCrLf
                Next
            End If
            Evaluate_Group_Nutrient_Constraints = retString

        End If
    End Function

    ''' <summary>
    ''' Calculate the amount in the units used in the model.
    ''' </summary>
    ''' <remarks>InvAmt is in T and ouput value is in lb.</remarks>
    Public Function Calculate_DM_Amt_Per_Day(ByVal InvAmt As Single, ByVal InvDays As Int32, ByVal ShrinkPer As Single, ByVal DM As Single) As Single
        ' InventoryDays of 0 or less returns 0 rather than dividing, which Get_Zero_Inventories
        ' then reports as no stock.
        If InvDays > 0 Then
            Calculate_DM_Amt_Per_Day = InvAmt * 1000.0F * (1.0F - ShrinkPer / 100.0F) * (DM / 100.0F) / InvDays
        Else
            Calculate_DM_Amt_Per_Day = 0.0F
        End If
    End Function

    ''' <summary>
    ''' Calculate the amount in the units used in the model.
    ''' </summary>
    ''' <remarks>Invamt is in T, and the output value is in lb.</remarks>
    Public Function Calculate_AF_Amt_Per_Day(ByVal InvAmt As Single, ByVal InvDays As Int32, ByVal ShrinkPer As Single) As Single
        ' Same as the dry-matter version without the DM factor: stock 10, 5% shrink and 30 days
        ' give 10 × 1000 × 0.95 / 30 ≈ 316.67.
        If InvDays > 0 Then
            Calculate_AF_Amt_Per_Day = InvAmt * 1000.0F * (1.0F - ShrinkPer / 100.0F) / InvDays
        Else
            Calculate_AF_Amt_Per_Day = 0.0F
        End If
    End Function

    ''' <summary>
    ''' Reads the DM value of the farm feed record, treating it as clsFeed or else clsComposite;
    ''' DirectCast throws if it is neither.
    ''' </summary>
    Private Function Get_Feed_DM(ByVal FdID As String) As Single
        Dim fo As Object = FarmDB_Get_Feed(Farm(FdID))
        If TypeOf (fo) Is clsFeed Then
            Get_Feed_DM = DirectCast(fo, clsFeed).DM
        Else
            Get_Feed_DM = DirectCast(fo, clsComposite).DM
        End If
    End Function

End Class

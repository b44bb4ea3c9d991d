' Copies optimized per-feed nutrient concentrations into class-level tables keyed by feed ID, and
' computes dry-matter-weighted averages of such concentrations over a composite that may contain
' other composites. Import_P_and_E_Concs rebuilds the tables from a nested dictionary.
' ComputeCompositeWeightedOptAvgs walks a composite's Feeds and DMper lists, recurses into
' sub-composites and adds each weighted contribution into ByRef accumulators. Get_ID_Index is the
' linear lookup that decides whether a feed ID has already been recorded during that walk. Option
' Strict Off matters here: Hashtable values come back as Object and are multiplied by Single
' through late binding.
Option Strict Off
Option Explicit On

Partial Public Class clsCattle
#Region "Variable Declarations Relating to Result Output"

#End Region

#Region "Sub Reading/accessing the optimization results"
    ''' <summary>
    ''' Each of the 22 tables is replaced with a new Hashtable before filling, so feed IDs from an
    ''' earlier import do not linger. An empty input leaves all 22 tables empty.
    ''' </summary>
    Public Sub Import_P_and_E_Concs(P_and_E_Concs As Dictionary(Of String, Dictionary(Of String, Single)))
        _Opt_aTDN = New Hashtable
        _Opt_ME_Conc = New Hashtable
        _Opt_NEl_Conc = New Hashtable
        _Opt_NEg_Conc = New Hashtable
        _Opt_NEm_Conc = New Hashtable
        _Opt_MP_Conc = New Hashtable
        _Opt_NH3_Conc = New Hashtable
        _Opt_MET_Conc = New Hashtable
        _Opt_LYS_Conc = New Hashtable
        _Opt_ARG_Conc = New Hashtable
        _Opt_THR_Conc = New Hashtable
        _Opt_LEU_Conc = New Hashtable
        _Opt_ILE_Conc = New Hashtable
        _Opt_VAL_Conc = New Hashtable
        _Opt_HIS_Conc = New Hashtable
        _Opt_PHE_Conc = New Hashtable
        _Opt_TRP_Conc = New Hashtable
        _Opt_Ferm_CHO_Conc = New Hashtable
        _Opt_Ferm_Fiber_Conc = New Hashtable
        _Opt_Ferm_Starch_Conc = New Hashtable
        _Opt_Ferm_Sugar_Conc = New Hashtable
        _Opt_Ferm_Sol_Fiber_Conc = New Hashtable

        ' Each outer key is a feed ID and its value maps nutrient names to that feed's optimized
        ' value. Every inner dictionary must hold all 22 key names used below, or the Dictionary
        ' indexer throws. The Single values are stored boxed, as Object, in the Hashtables.
        For Each thing In P_and_E_Concs
            Dim ID = thing.Key
            Dim P_and_E_Conc_Dict = thing.Value
            ' The key strings must match the producer's names exactly, including case, because
            ' Dictionary(Of String, ...) uses ordinal comparison by default. A misspelt key fails
            ' here rather than storing a zero.
            _Opt_aTDN(ID) = P_and_E_Conc_Dict("aTDN_Conc")
            _Opt_ME_Conc(ID) = P_and_E_Conc_Dict("ME_Conc")
            _Opt_NEl_Conc(ID) = P_and_E_Conc_Dict("NEl_Conc")
            _Opt_NEg_Conc(ID) = P_and_E_Conc_Dict("NEg_Conc")
            _Opt_NEm_Conc(ID) = P_and_E_Conc_Dict("NEm_Conc")
            _Opt_MP_Conc(ID) = P_and_E_Conc_Dict("MP_Conc")
            _Opt_NH3_Conc(ID) = P_and_E_Conc_Dict("NH3_Conc")
            _Opt_MET_Conc(ID) = P_and_E_Conc_Dict("MET_Conc")
            _Opt_LYS_Conc(ID) = P_and_E_Conc_Dict("LYS_Conc")
            _Opt_ARG_Conc(ID) = P_and_E_Conc_Dict("ARG_Conc")
            _Opt_THR_Conc(ID) = P_and_E_Conc_Dict("THR_Conc")
            _Opt_LEU_Conc(ID) = P_and_E_Conc_Dict("LEU_Conc")
            _Opt_ILE_Conc(ID) = P_and_E_Conc_Dict("ILE_Conc")
            _Opt_VAL_Conc(ID) = P_and_E_Conc_Dict("VAL_Conc")
            _Opt_HIS_Conc(ID) = P_and_E_Conc_Dict("HIS_Conc")
            _Opt_PHE_Conc(ID) = P_and_E_Conc_Dict("PHE_Conc")
            _Opt_TRP_Conc(ID) = P_and_E_Conc_Dict("TRP_Conc")
            _Opt_Ferm_CHO_Conc(ID) = P_and_E_Conc_Dict("Ferm_CHO_Conc")
            _Opt_Ferm_Fiber_Conc(ID) = P_and_E_Conc_Dict("Ferm_Fiber_Conc")
            _Opt_Ferm_Starch_Conc(ID) = P_and_E_Conc_Dict("Ferm_Starch_Conc")
            _Opt_Ferm_Sugar_Conc(ID) = P_and_E_Conc_Dict("Ferm_Sugar_Conc")
            _Opt_Ferm_Sol_Fiber_Conc(ID) = P_and_E_Conc_Dict("Ferm_Sol_Fiber_Conc")

        Next

    End Sub

    ''' <summary>
    ''' Each result is the sum over the composite's entries of (DMper / 100) × that entry's value,
    ''' where sub-composites are first reduced to their own weighted values. The ByRef accumulators
    ''' are only ever added to, never reset, so the caller must start them at zero or the result
    ''' includes the earlier totals. Example: feeds at 40% and 60% DM with aTDN 70 and 50 give
    ''' comp_TDN = 0.4×70 + 0.6×50 = 58. IDsInUse is ByRef and shared across the whole recursion, so
    ''' it collects every feed ID met anywhere in the tree.
    ''' </summary>
    Public Sub ComputeCompositeWeightedOptAvgs(Comp As clsComposite,
                                               ByRef IDsInUse As ArrayList,
                                               FeedIDs As ArrayList,
                                               aTDNs As Hashtable,
                                               ME_Concs As Hashtable,
                                               NEl_Concs As Hashtable,
                                               NEg_Concs As Hashtable,
                                               NEm_Concs As Hashtable,
                                               MP_Concs As Hashtable,
                                               per_RUP_DMs As Hashtable,
                                               per_RUP_CPs As Hashtable,
                                               per_RDP_DMs As Hashtable,
                                               per_RDP_CPs As Hashtable,
                                               MET_Concs As Hashtable,
                                               LYS_Concs As Hashtable,
                                               ARG_Concs As Hashtable,
                                               THR_Concs As Hashtable,
                                               LEU_Concs As Hashtable,
                                               ILE_Concs As Hashtable,
                                               VAL_Concs As Hashtable,
                                               HIS_Concs As Hashtable,
                                               PHE_Concs As Hashtable,
                                               TRP_Concs As Hashtable,
                                               MP_Feed_Concs As Hashtable,
                                               MP_Bact_Concs As Hashtable,
                                               NH3_Concs As Hashtable,
                                               Ferm_CHO_Concs As Hashtable,
                                               Ferm_Fiber_Concs As Hashtable,
                                               Ferm_Starch_Concs As Hashtable,
                                               Ferm_Sugar_Concs As Hashtable,
                                               Ferm_Sol_Fiber_Concs As Hashtable,
                                               ByRef comp_TDN As Single,
                                               ByRef comp_ME_Conc As Single,
                                               ByRef comp_NEl_Conc As Single,
                                               ByRef comp_NEg_Conc As Single,
                                               ByRef comp_NEm_Conc As Single,
                                               ByRef comp_MP_Conc As Single,
                                               ByRef comp_per_RUP_DM As Single,
                                               ByRef comp_per_RUP_CP As Single,
                                               ByRef comp_per_RDP_DM As Single,
                                               ByRef comp_per_RDP_CP As Single,
                                               ByRef comp_MET_Conc As Single,
                                               ByRef comp_LYS_Conc As Single,
                                               ByRef comp_ARG_Conc As Single,
                                               ByRef comp_THR_Conc As Single,
                                               ByRef comp_LEU_Conc As Single,
                                               ByRef comp_ILE_Conc As Single,
                                               ByRef comp_VAL_Conc As Single,
                                               ByRef comp_HIS_Conc As Single,
                                               ByRef comp_PHE_Conc As Single,
                                               ByRef comp_TRP_Conc As Single,
                                               ByRef comp_MP_Feed_Conc As Single,
                                               ByRef comp_MP_Bact_Conc As Single,
                                               ByRef comp_NH3_Conc As Single,
                                               ByRef comp_Ferm_CHO_Conc As Single,
                                               ByRef comp_Ferm_Fiber_Conc As Single,
                                               ByRef comp_Ferm_Starch_Conc As Single,
                                               ByRef comp_Ferm_Sugar_Conc As Single,
                                               ByRef comp_Ferm_Sol_Fiber_Conc As Single)

        ' An empty composite returns at once and leaves every accumulator at its incoming value.
        If Comp.Feeds.Count <= 0 Then Exit Sub

        'Feeds or Composites exist
        Dim CompDMpro As Single

        For cntr = 0 To Comp.Feeds.Count - 1
            ' DMper holds percentages, so dividing by 100 turns them into fractions. For example,
            ' 25 becomes 0.25.
            CompDMpro = Comp.DMper(cntr) / 100
            ' Entries with a zero or negative share are skipped entirely: their values are not
            ' read and their ID is not added to IDsInUse.
            If CompDMpro > 0 Then
                ' Any entry that is not a clsFeed goes to the else branch, which casts it to
                ' clsComposite. An entry of some third type would fail at that cast.
                If TypeOf Comp.Feeds.Item(cntr) Is clsFeed Then
                    'accumulate the appropriate per DM computed quantities for the feeds
                    Dim feedID = CType(Comp.Feeds.Item(cntr), clsFeed).ID
                    ' The first time an ID is seen in this walk it is added to IDsInUse. Both
                    ' branches then add the same weighted amounts, so a feed that appears more
                    ' than once, at any depth, contributes every time it appears. The only
                    ' difference between the branches is the bookkeeping in IDsInUse.
                    If Get_ID_Index(feedID, IDsInUse) = -1 Then
                        IDsInUse.Add(feedID)
                        ' Each lookup returns a boxed Object that is multiplied by the Single
                        ' fraction through late binding. The feed's ID should therefore be present
                        ' in every table passed in.
                        comp_TDN += CompDMpro * aTDNs(feedID)
                        comp_ME_Conc += CompDMpro * ME_Concs(feedID)
                        comp_NEl_Conc += CompDMpro * NEl_Concs(feedID)
                        comp_NEg_Conc += CompDMpro * NEg_Concs(feedID)
                        comp_NEm_Conc += CompDMpro * NEm_Concs(feedID)
                        comp_MP_Conc += CompDMpro * MP_Concs(feedID)
                        comp_per_RUP_DM += CompDMpro * per_RUP_DMs(feedID)
                        comp_per_RUP_CP += CompDMpro * per_RUP_CPs(feedID)
                        comp_per_RDP_DM += CompDMpro * per_RDP_DMs(feedID)
                        comp_per_RDP_CP += CompDMpro * per_RDP_CPs(feedID)
                        comp_MET_Conc += CompDMpro * MET_Concs(feedID)
                        comp_LYS_Conc += CompDMpro * LYS_Concs(feedID)
                        comp_ARG_Conc += CompDMpro * ARG_Concs(feedID)
                        comp_THR_Conc += CompDMpro * THR_Concs(feedID)
                        comp_LEU_Conc += CompDMpro * LEU_Concs(feedID)
                        comp_ILE_Conc += CompDMpro * ILE_Concs(feedID)
                        comp_VAL_Conc += CompDMpro * VAL_Concs(feedID)
                        comp_HIS_Conc += CompDMpro * HIS_Concs(feedID)
                        comp_PHE_Conc += CompDMpro * PHE_Concs(feedID)
                        comp_TRP_Conc += CompDMpro * TRP_Concs(feedID)
                        comp_MP_Feed_Conc += CompDMpro * MP_Feed_Concs(feedID)
                        comp_MP_Bact_Conc += CompDMpro * MP_Bact_Concs(feedID)
                        'If longterm fermentation key names are present in the hashtables then accumulate.
                        If NH3_Concs(feedID) > 0 Then
                            comp_NH3_Conc += CompDMpro * NH3_Concs(feedID)
                        End If
                        comp_Ferm_CHO_Conc += CompDMpro * Ferm_CHO_Concs(feedID)
                        comp_Ferm_Fiber_Conc += CompDMpro * Ferm_Fiber_Concs(feedID)
                        comp_Ferm_Starch_Conc += CompDMpro * Ferm_Starch_Concs(feedID)
                        comp_Ferm_Sugar_Conc += CompDMpro * Ferm_Sugar_Concs(feedID)
                        comp_Ferm_Sol_Fiber_Conc += CompDMpro * Ferm_Sol_Fiber_Concs(feedID)
                    Else
                        'this feed exists in set of IDs for the diet constituents.
                        Dim IDindex = Get_ID_Index(feedID, FeedIDs)
                        ' The same accumulation as the first-occurrence branch, term for term,
                        ' including the positive-only NH3 rule.
                        comp_TDN += CompDMpro * aTDNs(feedID)
                        comp_ME_Conc += CompDMpro * ME_Concs(feedID)
                        comp_NEl_Conc += CompDMpro * NEl_Concs(feedID)
                        comp_NEg_Conc += CompDMpro * NEg_Concs(feedID)
                        comp_NEm_Conc += CompDMpro * NEm_Concs(feedID)
                        comp_MP_Conc += CompDMpro * MP_Concs(feedID)
                        comp_per_RUP_DM += CompDMpro * per_RUP_DMs(feedID)
                        comp_per_RUP_CP += CompDMpro * per_RUP_CPs(feedID)
                        comp_per_RDP_DM += CompDMpro * per_RDP_DMs(feedID)
                        comp_per_RDP_CP += CompDMpro * per_RDP_CPs(feedID)
                        comp_MET_Conc += CompDMpro * MET_Concs(feedID)
                        comp_LYS_Conc += CompDMpro * LYS_Concs(feedID)
                        comp_ARG_Conc += CompDMpro * ARG_Concs(feedID)
                        comp_THR_Conc += CompDMpro * THR_Concs(feedID)
                        comp_LEU_Conc += CompDMpro * LEU_Concs(feedID)
                        comp_ILE_Conc += CompDMpro * ILE_Concs(feedID)
                        comp_VAL_Conc += CompDMpro * VAL_Concs(feedID)
                        comp_HIS_Conc += CompDMpro * HIS_Concs(feedID)
                        comp_PHE_Conc += CompDMpro * PHE_Concs(feedID)
                        comp_TRP_Conc += CompDMpro * TRP_Concs(feedID)
                        comp_MP_Feed_Conc += CompDMpro * MP_Feed_Concs(feedID)
                        comp_MP_Bact_Conc += CompDMpro * MP_Bact_Concs(feedID)
                        'If longterm fermentation key names are present in the hashtables then accumulate.
                        If NH3_Concs(feedID) > 0 Then
                            comp_NH3_Conc += CompDMpro * NH3_Concs(feedID)
                        End If
                        comp_Ferm_CHO_Conc += CompDMpro * Ferm_CHO_Concs(feedID)
                        comp_Ferm_Fiber_Conc += CompDMpro * Ferm_Fiber_Concs(feedID)
                        comp_Ferm_Starch_Conc += CompDMpro * Ferm_Starch_Concs(feedID)
                        comp_Ferm_Sugar_Conc += CompDMpro * Ferm_Sugar_Concs(feedID)
                        comp_Ferm_Sol_Fiber_Conc += CompDMpro * Ferm_Sol_Fiber_Concs(feedID)
                    End If
                Else
                    'Add the overall composite composition weighted by the percent of the amount of DM fed to the Grand Diet DM
                    'for the composite and separately, the diet resulting from processing the constituent DM fractions.
                    Dim new_comp_per_RUP_DM As Single = 0
                    Dim new_comp_per_RUP_CP As Single = 0
                    Dim new_comp_per_RDP_DM As Single = 0
                    Dim new_comp_per_RDP_CP As Single = 0
                    Dim new_comp_MP_Feed_Conc As Single = 0
                    Dim new_comp_MP_Bact_Conc As Single = 0
                    Dim new_comp_NH3_Conc As Single = 0
                    Dim new_comp_Ferm_CHO_Conc As Single = 0
                    Dim new_comp_Ferm_Fiber_Conc As Single = 0
                    Dim new_comp_Ferm_Starch_Conc As Single = 0
                    Dim new_comp_Ferm_Sugar_Conc As Single = 0
                    Dim new_comp_Ferm_Sol_Fiber_Conc As Single = 0
                    Dim new_comp_TDN As Single = 0
                    Dim new_comp_ME_Conc As Single = 0
                    Dim new_comp_NEl_Conc As Single = 0
                    Dim new_comp_NEg_Conc As Single = 0
                    Dim new_comp_NEm_Conc As Single = 0
                    Dim new_comp_MP_Conc As Single = 0
                    Dim new_comp_MET_Conc As Single = 0
                    Dim new_comp_LYS_Conc As Single = 0
                    Dim new_comp_ARG_Conc As Single = 0
                    Dim new_comp_THR_Conc As Single = 0
                    Dim new_comp_LEU_Conc As Single = 0
                    Dim new_comp_ILE_Conc As Single = 0
                    Dim new_comp_VAL_Conc As Single = 0
                    Dim new_comp_HIS_Conc As Single = 0
                    Dim new_comp_PHE_Conc As Single = 0
                    Dim new_comp_TRP_Conc As Single = 0

                    ' The recursive call shares IDsInUse and FeedIDs with this level but writes
                    ' into the fresh new_comp_* variables. Feeds seen inside the nested composite
                    ' therefore become visible to later siblings at every level. Recursion depth
                    ' equals the nesting depth of composites.
                    ComputeCompositeWeightedOptAvgs(CType(Comp.Feeds.Item(cntr), clsComposite), IDsInUse, FeedIDs, aTDNs, ME_Concs, NEl_Concs, NEg_Concs, NEm_Concs, MP_Concs, per_RUP_DMs, per_RUP_CPs, per_RDP_DMs, per_RDP_CPs, MET_Concs, LYS_Concs, ARG_Concs, THR_Concs, LEU_Concs, ILE_Concs, VAL_Concs, HIS_Concs, PHE_Concs, TRP_Concs, MP_Feed_Concs, MP_Bact_Concs, NH3_Concs, Ferm_CHO_Concs, Ferm_Fiber_Concs, Ferm_Starch_Concs, Ferm_Sugar_Concs, Ferm_Sol_Fiber_Concs, new_comp_TDN, new_comp_ME_Conc, new_comp_NEl_Conc, new_comp_NEg_Conc, new_comp_NEm_Conc, new_comp_MP_Conc, new_comp_per_RUP_DM, new_comp_per_RUP_CP, new_comp_per_RDP_DM, new_comp_per_RDP_CP, new_comp_MET_Conc, new_comp_LYS_Conc, new_comp_ARG_Conc, new_comp_THR_Conc, new_comp_LEU_Conc, new_comp_ILE_Conc, new_comp_VAL_Conc, new_comp_HIS_Conc, new_comp_PHE_Conc, new_comp_TRP_Conc, new_comp_MP_Feed_Conc, new_comp_MP_Bact_Conc, new_comp_NH3_Conc, new_comp_Ferm_CHO_Conc, new_comp_Ferm_Fiber_Conc, new_comp_Ferm_Starch_Conc, new_comp_Ferm_Sugar_Conc, new_comp_Ferm_Sol_Fiber_Conc)
                    ' Scaling the sub-composite's totals by its fraction makes nested shares
                    ' multiply. For example, a feed at 50% inside a sub-composite at 20% counts as
                    ' 0.5 × 0.2 = 0.1 of this composite.
                    comp_TDN += CompDMpro * new_comp_TDN
                    comp_ME_Conc += CompDMpro * new_comp_ME_Conc
                    comp_NEl_Conc += CompDMpro * new_comp_NEl_Conc
                    comp_NEg_Conc += CompDMpro * new_comp_NEg_Conc
                    comp_NEm_Conc += CompDMpro * new_comp_NEm_Conc
                    comp_MP_Conc += CompDMpro * new_comp_MP_Conc
                    comp_per_RUP_DM += CompDMpro * new_comp_per_RUP_DM
                    comp_per_RUP_CP += CompDMpro * new_comp_per_RUP_CP
                    comp_per_RDP_DM += CompDMpro * new_comp_per_RDP_DM
                    comp_per_RDP_CP += CompDMpro * new_comp_per_RDP_CP
                    comp_MET_Conc += CompDMpro * new_comp_MET_Conc
                    comp_LYS_Conc += CompDMpro * new_comp_LYS_Conc
                    comp_ARG_Conc += CompDMpro * new_comp_ARG_Conc
                    comp_THR_Conc += CompDMpro * new_comp_THR_Conc
                    comp_LEU_Conc += CompDMpro * new_comp_LEU_Conc
                    comp_ILE_Conc += CompDMpro * new_comp_ILE_Conc
                    comp_VAL_Conc += CompDMpro * new_comp_VAL_Conc
                    comp_HIS_Conc += CompDMpro * new_comp_HIS_Conc
                    comp_PHE_Conc += CompDMpro * new_comp_PHE_Conc
                    comp_TRP_Conc += CompDMpro * new_comp_TRP_Conc
                    comp_MP_Feed_Conc += CompDMpro * new_comp_MP_Feed_Conc
                    comp_MP_Bact_Conc += CompDMpro * new_comp_MP_Bact_Conc

                    ' There is no positive check here. The sub-composite's NH3 total was already
                    ' built only from its positive feed values, so it is added as is.
                    comp_NH3_Conc += CompDMpro * new_comp_NH3_Conc
                    comp_Ferm_CHO_Conc += CompDMpro * new_comp_Ferm_CHO_Conc
                    comp_Ferm_Fiber_Conc += CompDMpro * new_comp_Ferm_Fiber_Conc
                    comp_Ferm_Starch_Conc += CompDMpro * new_comp_Ferm_Starch_Conc
                    comp_Ferm_Sugar_Conc += CompDMpro * new_comp_Ferm_Sugar_Conc
                    comp_Ferm_Sol_Fiber_Conc += CompDMpro * new_comp_Ferm_Sol_Fiber_Conc
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Searches the list front to back and returns the index of the first element equal to FeedID,
    ''' or -1. Elements are Objects compared with = under late binding, so string elements are
    ''' compared as strings. Example: for ["A", "B"], "B" gives 1 and "C" gives -1.
    ''' </summary>
    Public Function Get_ID_Index(FeedID As String,
                                 FeedIDs As ArrayList) As Integer
        ' An empty list skips the loop and falls through to -1.
        If FeedIDs.Count > 0 Then
            For i = 0 To FeedIDs.Count - 1
                If FeedIDs(i) = FeedID Then
                    Get_ID_Index = i
                    Exit Function
                End If
            Next
        End If
        ' Reached only when no element matched or the list was empty. Callers treat -1 as "not yet
        ' recorded".
        Get_ID_Index = -1

    End Function
#End Region
End Class

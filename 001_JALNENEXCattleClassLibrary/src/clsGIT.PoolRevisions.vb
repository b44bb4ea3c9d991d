' Keeps the set of feeds in a ration and their dry-matter amounts in step with the per-feed
' nutrient pools and the running totals that the evaluation reads. Feeds live in _SingletonFeeds
' and their amounts in _Singleton_DMamts, both keyed by the same feed ID, and the two must always
' hold the same keys. _TotalDMFed and _TotalDMFed_NonCalf are changed by exactly the amount added
' or removed, with feeds of type "Calf Liquid Feed" left out of the non-calf total. Each change
' follows the same order: update the dictionaries and totals, run Calculate_Feed_Pools for the
' feed, then Calculate_Drinking_Water_Pools, then Evaluate. The batch and flagged overloads do
' those last two steps once at the end, or leave them to the caller.
Partial Public Class clsGIT

#Region " Pool Revision Subs "
    ''' <summary>
    ''' Registers feeds with an amount of zero, so neither total changes. An ID already in
    ''' _Singleton_DMamts is skipped. Drinking water and Evaluate are not run here, so results stay
    ''' stale until the caller triggers them.
    ''' </summary>
    Public Sub Add_Feeds(ByVal newFds As List(Of clsFeed))
        For Each newFd In newFds
            ' Only _Singleton_DMamts is checked for the ID, so this works only while both
            ' dictionaries hold the same keys; otherwise the Add to _SingletonFeeds would throw on
            ' a duplicate key.
            If _Singleton_DMamts.ContainsKey(newFd.ID) = False Then
                _SingletonFeeds.Add(newFd.ID, newFd)
                _Singleton_DMamts.Add(newFd.ID, 0.0!)

                Calculate_Feed_Pools(newFd)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pairs feeds and amounts by index, so DMamts needs at least as many items as newFds. For
    ''' example, a hay feed with 10 and a "Calf Liquid Feed" with 2 raise _TotalDMFed by 12 but
    ''' _TotalDMFed_NonCalf by only 10. A duplicate ID is skipped and its amount is dropped.
    ''' </summary>
    Public Sub Add_Feeds(ByVal newFds As List(Of clsFeed), ByVal DMamts As List(Of Single))
        If newFds.Count > 0 Then
            For i As Integer = 0 To newFds.Count - 1
                Dim FeedID As String = newFds(i).ID
                Dim FeedType As String = newFds(i).FeedType
                Dim DMfed As Single = DMamts(i)
                If _Singleton_DMamts.ContainsKey(FeedID) = False Then
                    _SingletonFeeds.Add(FeedID, newFds(i))
                    _Singleton_DMamts.Add(FeedID, DMfed)
                    _TotalDMFed += DMfed
                    If FeedType <> "Calf Liquid Feed" Then
                        _TotalDMFed_NonCalf += DMfed
                    End If

                    Calculate_Feed_Pools(newFds(i))
                End If
            Next

            ' Drinking water pools are rebuilt once after the loop, but Evaluate is not called
            ' here; an empty list skips both.
            Calculate_Drinking_Water_Pools()
        End If

    End Sub

    ''' <summary>
    ''' If the feed is already present, its stored amount and the totals are left as they are, and
    ''' DMamt is ignored. A positive DMamt still triggers recalculation.
    ''' </summary>
    Public Sub Add_Feed(ByVal newFd As clsFeed, Optional ByVal DMamt As Single = 0.0!)
        Dim FeedID As String = newFd.ID
        Dim FeedType As String = newFd.FeedType
        If _Singleton_DMamts.ContainsKey(FeedID) = False Then
            _SingletonFeeds.Add(FeedID, newFd)
            _Singleton_DMamts.Add(FeedID, DMamt)
            _TotalDMFed += DMamt
            If FeedType <> "Calf Liquid Feed" Then
                _TotalDMFed_NonCalf += DMamt
            End If

            Calculate_Feed_Pools(newFd)
        End If

        ' With the default amount of zero, nothing is re-evaluated, so adding a zero-amount feed
        ' leaves the results as they were until another call runs Evaluate.
        If DMamt > 0.0! Then
            Calculate_Drinking_Water_Pools()
            Evaluate()
        End If
    End Sub
    ''' <summary>
    ''' Same as the overload above, but EvaluateNow = False lets a caller add several feeds and run
    ''' drinking water and Evaluate once afterwards.
    ''' </summary>
    Public Sub Add_Feed(ByVal newFd As clsFeed, ByVal DMamt As Single, ByVal EvaluateNow As Boolean)
        Dim FeedID As String = newFd.ID
        Dim FeedType As String = newFd.FeedType
        If _Singleton_DMamts.ContainsKey(FeedID) = False Then
            _SingletonFeeds.Add(FeedID, newFd)
            _Singleton_DMamts.Add(FeedID, DMamt)
            _TotalDMFed += DMamt
            If FeedType <> "Calf Liquid Feed" Then
                _TotalDMFed_NonCalf += DMamt
            End If

            Calculate_Feed_Pools(newFd)
        End If

        If DMamt > 0.0! Then

            If EvaluateNow = True Then
                Calculate_Drinking_Water_Pools()
                Evaluate()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Subtracts the stored amount from the totals, which undoes what the add added. The lookups
    ''' run before anything is removed, so the ID is expected to be present in both dictionaries.
    ''' </summary>
    Public Sub Remove_Feed(ByVal FeedID As String, Optional ByVal EvaluateGIT As Boolean = True)
        Dim DMamt As Single = _Singleton_DMamts.Item(FeedID)
        Dim FeedType As String = _SingletonFeeds.Item(FeedID).FeedType
        _TotalDMFed -= DMamt
        If FeedType <> "Calf Liquid Feed" Then
            _TotalDMFed_NonCalf -= DMamt
        End If

        _SingletonFeeds.Remove(FeedID)
        _Singleton_DMamts.Remove(FeedID)

        ' The derived per-feed entries must go too; otherwise a later aggregation over the pools
        ' would still count the removed feed.
        Remove_Feed_From_Hashtables(FeedID)

        If EvaluateGIT = True Then
            Calculate_Drinking_Water_Pools()
            Evaluate()
        End If

    End Sub
    ''' <summary>
    ''' Removes each ID on its own, so a failure on one ID does not stop the others. Drinking water
    ''' and Evaluate run once after the whole list, and only when EvaluateGIT is True.
    ''' </summary>
    Public Sub Remove_Feeds(ByVal FeedIDs As List(Of String), Optional ByVal EvaluateGIT As Boolean = True)
        For Each FeedID In FeedIDs
            Dim DMamt As Single
            Dim FeedType As String
            Try
                DMamt = _Singleton_DMamts.Item(FeedID)
                FeedType = _SingletonFeeds.Item(FeedID).FeedType
            Catch ex As Exception
                ' An unknown ID falls back to a zero amount and an empty type. The empty type is
                ' not "Calf Liquid Feed", so the non-calf subtraction still runs, but with zero it
                ' changes nothing.
                DMamt = 0.0!
                FeedType = ""
            End Try


            _TotalDMFed -= DMamt
            If FeedType <> "Calf Liquid Feed" Then
                _TotalDMFed_NonCalf -= DMamt
            End If

            Try
                _SingletonFeeds.Remove(FeedID)
            Catch ex As Exception

            End Try

            Try
                _Singleton_DMamts.Remove(FeedID)
            Catch ex As Exception

            End Try

            Try
                Remove_Feed_From_Hashtables(FeedID)
            Catch ex As Exception

            End Try
        Next

        If EvaluateGIT = True Then
            Calculate_Drinking_Water_Pools()
            Evaluate()
        End If

    End Sub
    ''' <summary>
    ''' Hashtable.Remove does nothing when the key is absent, so this is harmless for IDs with no
    ''' pools. The list of tables here must match the tables recreated in Reset_Feed_Pools; a new
    ''' pool added to one needs adding to the other.
    ''' </summary>
    Public Sub Remove_Feed_From_Hashtables(ByVal FeedID As String)
        _DMFed.Remove(FeedID)
        _CP_Intake.Remove(FeedID)
        _SP_Intake.Remove(FeedID)
        _CHO_Intake.Remove(FeedID)
        _Forage_Intake.Remove(FeedID)
        _Conc_Intake.Remove(FeedID)
        _NDF_Intake.Remove(FeedID)
        _ADF_Intake.Remove(FeedID)
        _peNDF_Intake.Remove(FeedID)
        _peCHO_C_Intake.Remove(FeedID)
        _ForageNDF_Intake.Remove(FeedID)
        _ForageADF_Intake.Remove(FeedID)
        _NDIP_Intake.Remove(FeedID)
        _ADIP_Intake.Remove(FeedID)
        _EE_Intake.Remove(FeedID)
        _Ash_Intake.Remove(FeedID)
        _Fat_kd.Remove(FeedID)
        _Lignin_Intake.Remove(FeedID)
        _Lignin_perDM_Intake.Remove(FeedID)
        _Lactic_Intake.Remove(FeedID)
        _Butyric_Intake.Remove(FeedID)
        _Acetic_Intake.Remove(FeedID)
        _Propionic_Intake.Remove(FeedID)
        _SilAcid_Intake.Remove(FeedID)
        _OtherOAs_Intake.Remove(FeedID)
        _Sugar_Intake.Remove(FeedID)
        _Starch_Intake.Remove(FeedID)
        _SolFiber_Intake.Remove(FeedID)
        _LCFA_Intake.Remove(FeedID)
        _CHO_A1_Intake.Remove(FeedID)
        _CHO_A2_Intake.Remove(FeedID)
        _CHO_A3_Intake.Remove(FeedID)
        _CHO_A4_Intake.Remove(FeedID)
        _CHO_B1_Intake.Remove(FeedID)
        _CHO_B2_Intake.Remove(FeedID)
        _CHO_B3_Intake.Remove(FeedID)
        _CHO_C_Intake.Remove(FeedID)
        _Prot_A_Intake.Remove(FeedID)
        _Prot_B1_Intake.Remove(FeedID)
        _Prot_B2_Intake.Remove(FeedID)
        _Prot_B3_Intake.Remove(FeedID)
        _Prot_C_Intake.Remove(FeedID)
        _C12_0_Intake.Remove(FeedID)
        _C14_0_Intake.Remove(FeedID)
        _C16_0_Intake.Remove(FeedID)
        _C16_1_Intake.Remove(FeedID)
        _C18_0_Intake.Remove(FeedID)
        _C18_1_Trans_Intake.Remove(FeedID)
        _C18_1_Cis_Intake.Remove(FeedID)
        _C18_2_Intake.Remove(FeedID)
        _C18_3_Intake.Remove(FeedID)
        _C18_4_Intake.Remove(FeedID)
        _OtherLipid_Intake.Remove(FeedID)
        _IntTFA.Remove(FeedID)
        _Glycerol_Intake.Remove(FeedID)
        _Pigment_Intake.Remove(FeedID)
        _NEl_3X_Intake.Remove(FeedID)
        _Lig.Remove(FeedID)
        _NDFICP.Remove(FeedID)
        _IADICP.Remove(FeedID)
        _KDcp.Remove(FeedID)
        _NDFn.Remove(FeedID)
        _TDN_1X.Remove(FeedID)
        _RUP.Remove(FeedID)
        _RUP_g.Remove(FeedID)
        _RDP_g.Remove(FeedID)
        _MP.Remove(FeedID)
        _Ca.Remove(FeedID)
        _P.Remove(FeedID)
        _Mg.Remove(FeedID)
        _K.Remove(FeedID)
        _S.Remove(FeedID)
        _Na.Remove(FeedID)
        _Cl.Remove(FeedID)
        _Fe.Remove(FeedID)
        _Zn.Remove(FeedID)
        _Cu.Remove(FeedID)
        _Mn.Remove(FeedID)
        _Se.Remove(FeedID)
        _Co.Remove(FeedID)
        _I.Remove(FeedID)
        _VitA.Remove(FeedID)
        _VitD.Remove(FeedID)
        _VitE.Remove(FeedID)
        _Monensin.Remove(FeedID)
        _Lasalocid.Remove(FeedID)
        _Decoquinate.Remove(FeedID)
        _Yeast.Remove(FeedID)
        _Beta_Agonist.Remove(FeedID)
        _Virginiamycin.Remove(FeedID)
        _Aureomycin.Remove(FeedID)
        _Chlortetracycline.Remove(FeedID)
        _Oxytetracycline.Remove(FeedID)
        _Salinomycin.Remove(FeedID)
        _Zinc_Bacitracin.Remove(FeedID)
        _Enzymes.Remove(FeedID)
        _Toxin_Binders.Remove(FeedID)
        _Flavor.Remove(FeedID)
        _Amprolium.Remove(FeedID)
        _Bambermycin.Remove(FeedID)
        _Fenbendazole.Remove(FeedID)
        _MGA.Remove(FeedID)
        _Neomycin_Base.Remove(FeedID)
        _Rabon.Remove(FeedID)
        _Rumatel.Remove(FeedID)
        _Tylosin.Remove(FeedID)
        _Tilmicosin.Remove(FeedID)
        _EDDI.Remove(FeedID)
        _Altosid.Remove(FeedID)
        _Clarifly.Remove(FeedID)
        _Zilpaterol.Remove(FeedID)
        _Niacin.Remove(FeedID)
        _Biotin.Remove(FeedID)
        _Choline.Remove(FeedID)
        _Chromium.Remove(FeedID)
        _Org_Chromium.Remove(FeedID)
        _Org_Zinc.Remove(FeedID)
        _Org_Copper.Remove(FeedID)
        _Org_Manganese.Remove(FeedID)
        _Org_Selenium.Remove(FeedID)
        _Org_Cobalt.Remove(FeedID)
        _Salt.Remove(FeedID)
        _Organic_Fe.Remove(FeedID)
        _Carotene.Remove(FeedID)
        _Beta_Carotene.Remove(FeedID)
        _Thiamine.Remove(FeedID)
        _Natural_Vit_E.Remove(FeedID)
        _Molybdenum.Remove(FeedID)
        _Ca_Avail.Remove(FeedID)
        _P_Avail.Remove(FeedID)
        _Mg_Avail.Remove(FeedID)
        _K_Avail.Remove(FeedID)
        _S_Avail.Remove(FeedID)
        _Na_Avail.Remove(FeedID)
        _Cl_Avail.Remove(FeedID)
        _Fe_Avail.Remove(FeedID)
        _Zn_Avail.Remove(FeedID)
        _Cu_Avail.Remove(FeedID)
        _Mn_Avail.Remove(FeedID)
        _Se_Avail.Remove(FeedID)
        _Co_Avail.Remove(FeedID)
        _I_Avail.Remove(FeedID)
        _VitA_Avail.Remove(FeedID)
        _VitD_Avail.Remove(FeedID)
        _VitE_Avail.Remove(FeedID)
        _RUP_Inputted.Remove(FeedID)
        _RDP_Inputted.Remove(FeedID)
        _Urea.Remove(FeedID)
        _Vegetable_Fat.Remove(FeedID)
        _Animal_Protein.Remove(FeedID)
        _Inputted_NEg.Remove(FeedID)
        _Inputted_NEm.Remove(FeedID)
        _Inputted_NEl.Remove(FeedID)
        _Inputted_TDN.Remove(FeedID)
        _Aflatoxin_B1.Remove(FeedID)
        _Aflatoxin_B2.Remove(FeedID)
        _Aflatoxin_G1.Remove(FeedID)
        _Aflatoxin_G2.Remove(FeedID)
        _Vomitoxin.Remove(FeedID)
        _DON_3_Acetyl.Remove(FeedID)
        _DON_15_Acetyl.Remove(FeedID)
        _Zearalenone.Remove(FeedID)
        _Ochratoxin.Remove(FeedID)
        _T2.Remove(FeedID)
        _Fumonisin_B1.Remove(FeedID)
        _Fumonisin_B2.Remove(FeedID)
        _Fumonisin_B3.Remove(FeedID)
        _Mold.Remove(FeedID)
        _Ergot.Remove(FeedID)
        _Slaframine.Remove(FeedID)
        _Patulin.Remove(FeedID)
        _Citrinin.Remove(FeedID)
        _P_Avail_Inputted.Remove(FeedID)
        _uNDF.Remove(FeedID)
        _dNDF_x.Remove(FeedID)
        _dStarch2.Remove(FeedID)
        _dStarch7.Remove(FeedID)
        _dNDF_12HR.Remove(FeedID)
        _dNDF_30HR.Remove(FeedID)
        _dNDF_72HR.Remove(FeedID)
        _dNDF_120HR.Remove(FeedID)
        _dNDF_240HR.Remove(FeedID)
        _TSI.Remove(FeedID)
        _Gosypol.Remove(FeedID)
        _DHA.Remove(FeedID)
        _EPA.Remove(FeedID)
        _DPA.Remove(FeedID)
    End Sub

    ''' <summary>
    ''' Moves a feed to a new ID built from the new naming fields and keeps its dry-matter amount.
    ''' The totals are not changed by this method. Only Evaluate runs afterwards, and drinking water
    ''' pools are not recalculated here.
    ''' </summary>
    Public Sub Rename_Feed(ByVal curFeedID As String, ByVal newFeedName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, Optional ByVal EvaluateGIT As Boolean = True)
        Dim newFd As New clsFeed(_SingletonFeeds.Item(curFeedID), newFeedName, newSource, newSourceID, newMill_ID)
        ' The ID joins the four parts with hyphens; for example, "Hay", "Farm", "7" and "M1" give
        ' "Hay-Farm-7-M1". If this equals curFeedID or an ID already in use, the Add below throws
        ' before anything has been removed.
        Dim newFeedID As String = newFeedName & "-" & newSource & "-" & newSourceID & "-" & newMill_ID
        _SingletonFeeds.Add(newFeedID, newFd)
        ' The new entries are added before the old ones are removed, so the old amount can still
        ' be read and copied across.
        _Singleton_DMamts.Add(newFeedID, _Singleton_DMamts.Item(curFeedID))


        _SingletonFeeds.Remove(curFeedID)
        _Singleton_DMamts.Remove(curFeedID)
        Remove_Feed_From_Hashtables(curFeedID)

        Calculate_Feed_Pools(newFd)

        If EvaluateGIT = True Then
            Evaluate()
        End If

    End Sub

    ''' <summary>
    ''' Swaps in a new feed object under the same ID and rebuilds its pools. The stored amount and
    ''' the totals are not touched.
    ''' </summary>
    Public Sub Replace_Feed(ByVal newFd As clsFeed, Optional ByVal EvaluateGIT As Boolean = True)
        Dim FeedID As String = newFd.ID
        If _SingletonFeeds.ContainsKey(FeedID) = True Then
            _SingletonFeeds.Item(FeedID) = newFd

            Calculate_Feed_Pools(newFd)

            If EvaluateGIT = True Then
                Calculate_Drinking_Water_Pools()
                Evaluate()
            End If
        Else
            ' When the ID is new, the feed is added with a zero amount. Add_Feed then skips
            ' evaluation because DMamt is not positive, so EvaluateGIT has no effect on this path.
            Add_Feed(newFd, 0.0!)
        End If

    End Sub

    ''' <summary>
    ''' Applies a change in dry matter and derives the matching as-fed change from the feed's DM
    ''' percentage. For example, +5 on a feed at 50 % DM gives 5 / 0.5 = +10 as-fed. Unlike the add
    ''' and remove methods, this also adjusts _Ration_TotalDMFed and _Ration_TotalAsFed. A DM value
    ''' of 0 makes the Single division give Infinity or NaN.
    ''' </summary>
    Public Sub Edit_DM_Feed_Amount(ByVal FeedID As String, ByVal DM_Amt_Diff As Single)
        Dim feedDM As Single = _SingletonFeeds.Item(FeedID).DM
        Dim AsFed_Amt_Diff As Single = DM_Amt_Diff / (feedDM / 100.0!)

        _Singleton_DMamts.Item(FeedID) += DM_Amt_Diff
        ' Clamps at zero by cutting the change down to what was actually there. For example, a
        ' stored 3 with a change of -5 gives -2, so the change becomes -5 - (-2) = -3, the as-fed
        ' change is recomputed from it, and the amount is set to 0. This keeps the totals
        ' consistent with the stored amounts.
        If _Singleton_DMamts.Item(FeedID) < 0.0! Then
            DM_Amt_Diff -= _Singleton_DMamts.Item(FeedID)
            AsFed_Amt_Diff = DM_Amt_Diff / (feedDM / 100.0!)
            _Singleton_DMamts.Item(FeedID) = 0.0!
        End If

        _TotalDMFed += DM_Amt_Diff
        _Ration_TotalDMFed += DM_Amt_Diff
        _Ration_TotalAsFed += AsFed_Amt_Diff
        If _SingletonFeeds.Item(FeedID).FeedType <> "Calf Liquid Feed" Then
            _TotalDMFed_NonCalf += DM_Amt_Diff
        End If

        ' The pools are rebuilt from the updated amount before drinking water and Evaluate, which
        ' depend on those pools.
        Calculate_Feed_Pools(_SingletonFeeds.Item(FeedID))
        Calculate_Drinking_Water_Pools()

        Evaluate()

    End Sub
    ''' <summary>
    ''' Same clamping and totals as the overload above. EvaluateNow = False leaves drinking water
    ''' and Evaluate to the caller after several edits.
    ''' </summary>
    Public Sub Edit_DM_Feed_Amount(ByVal FeedID As String, ByVal DM_Amt_Diff As Single, ByVal EvaluateNow As Boolean)
        Dim feedDM As Single = _SingletonFeeds.Item(FeedID).DM
        Dim AsFed_Amt_Diff As Single = DM_Amt_Diff / (feedDM / 100.0!)

        _Singleton_DMamts.Item(FeedID) += DM_Amt_Diff
        If _Singleton_DMamts.Item(FeedID) < 0.0! Then
            DM_Amt_Diff -= _Singleton_DMamts.Item(FeedID)
            AsFed_Amt_Diff = DM_Amt_Diff / (feedDM / 100.0!)
            _Singleton_DMamts.Item(FeedID) = 0.0!
        End If

        _TotalDMFed += DM_Amt_Diff
        _Ration_TotalDMFed += DM_Amt_Diff
        _Ration_TotalAsFed += AsFed_Amt_Diff
        If _SingletonFeeds.Item(FeedID).FeedType <> "Calf Liquid Feed" Then
            _TotalDMFed_NonCalf += DM_Amt_Diff
        End If

        Calculate_Feed_Pools(_SingletonFeeds.Item(FeedID))

        If EvaluateNow = True Then
            Calculate_Drinking_Water_Pools()
            Evaluate()
        End If

    End Sub
    ''' <summary>
    ''' Each dictionary entry is a separate change, handled with the same clamp-at-zero rule. An ID
    ''' missing from _SingletonFeeds throws at the DM lookup, and entries already processed stay
    ''' applied.
    ''' </summary>
    Public Sub Edit_DM_Feed_Amounts(ByVal DM_Amt_Diffs As Dictionary(Of String, Single))
        For Each kvp In DM_Amt_Diffs
            Dim FeedID As String = kvp.Key
            Dim feedDM As Single = _SingletonFeeds.Item(FeedID).DM
            Dim DM_Amt_Diff As Single = kvp.Value
            Dim AsFed_Amt_Diff As Single = DM_Amt_Diff / (feedDM / 100.0!)

            _Singleton_DMamts.Item(FeedID) += DM_Amt_Diff
            If _Singleton_DMamts.Item(FeedID) < 0.0! Then
                DM_Amt_Diff -= _Singleton_DMamts.Item(FeedID)
                AsFed_Amt_Diff = DM_Amt_Diff / (feedDM / 100.0!)
                _Singleton_DMamts.Item(FeedID) = 0.0!
            End If

            _TotalDMFed += DM_Amt_Diff
            _Ration_TotalDMFed += DM_Amt_Diff
            _Ration_TotalAsFed += AsFed_Amt_Diff
            If _SingletonFeeds.Item(FeedID).FeedType <> "Calf Liquid Feed" Then
                _TotalDMFed_NonCalf += DM_Amt_Diff
            End If

            Calculate_Feed_Pools(_SingletonFeeds.Item(FeedID))
        Next

        ' An empty dictionary skips recalculation. Otherwise drinking water and Evaluate run once
        ' for the whole batch.
        If DM_Amt_Diffs.Count > 0 Then
            Calculate_Drinking_Water_Pools()

            Evaluate()
        End If


    End Sub

    ''' <summary>
    ''' Replaces every per-feed pool table with an empty Hashtable, then refills them from the feeds
    ''' currently held. Dry-matter amounts and the totals are kept as they are. Pool entries for IDs
    ''' no longer in _SingletonFeeds disappear as a side effect.
    ''' </summary>
    Public Sub Reset_Feed_Pools()
        _DMFed = New Hashtable
        _CP_Intake = New Hashtable
        _SP_Intake = New Hashtable
        _CHO_Intake = New Hashtable
        _Forage_Intake = New Hashtable
        _Conc_Intake = New Hashtable
        _NDF_Intake = New Hashtable
        _ADF_Intake = New Hashtable
        _peNDF_Intake = New Hashtable
        _peCHO_C_Intake = New Hashtable
        _ForageNDF_Intake = New Hashtable
        _ForageADF_Intake = New Hashtable
        _NDIP_Intake = New Hashtable
        _ADIP_Intake = New Hashtable
        _EE_Intake = New Hashtable
        _Ash_Intake = New Hashtable
        _Fat_kd = New Hashtable
        _Lignin_Intake = New Hashtable
        _Lignin_perDM_Intake = New Hashtable
        _Lactic_Intake = New Hashtable
        _Butyric_Intake = New Hashtable
        _Acetic_Intake = New Hashtable
        _Propionic_Intake = New Hashtable
        _SilAcid_Intake = New Hashtable
        _OtherOAs_Intake = New Hashtable
        _Sugar_Intake = New Hashtable
        _Starch_Intake = New Hashtable
        _SolFiber_Intake = New Hashtable
        _LCFA_Intake = New Hashtable
        _CHO_A1_Intake = New Hashtable
        _CHO_A2_Intake = New Hashtable
        _CHO_A3_Intake = New Hashtable
        _CHO_A4_Intake = New Hashtable
        _CHO_B1_Intake = New Hashtable
        _CHO_B2_Intake = New Hashtable
        _CHO_B3_Intake = New Hashtable
        _CHO_C_Intake = New Hashtable
        _Prot_A_Intake = New Hashtable
        _Prot_B1_Intake = New Hashtable
        _Prot_B2_Intake = New Hashtable
        _Prot_B3_Intake = New Hashtable
        _Prot_C_Intake = New Hashtable
        _C12_0_Intake = New Hashtable
        _C14_0_Intake = New Hashtable
        _C16_0_Intake = New Hashtable
        _C16_1_Intake = New Hashtable
        _C18_0_Intake = New Hashtable
        _C18_1_Trans_Intake = New Hashtable
        _C18_1_Cis_Intake = New Hashtable
        _C18_2_Intake = New Hashtable
        _C18_3_Intake = New Hashtable
        _C18_4_Intake = New Hashtable
        _OtherLipid_Intake = New Hashtable
        _IntTFA = New Hashtable
        _Glycerol_Intake = New Hashtable
        _Pigment_Intake = New Hashtable
        _NEl_3X_Intake = New Hashtable
        _Lig = New Hashtable
        _NDFICP = New Hashtable
        _IADICP = New Hashtable
        _KDcp = New Hashtable
        _NDFn = New Hashtable
        _TDN_1X = New Hashtable
        _RUP = New Hashtable
        _RUP_g = New Hashtable
        _RDP_g = New Hashtable
        _MP = New Hashtable
        _Ca = New Hashtable
        _P = New Hashtable
        _Mg = New Hashtable
        _K = New Hashtable
        _S = New Hashtable
        _Na = New Hashtable
        _Cl = New Hashtable
        _Fe = New Hashtable
        _Zn = New Hashtable
        _Cu = New Hashtable
        _Mn = New Hashtable
        _Se = New Hashtable
        _Co = New Hashtable
        _I = New Hashtable
        _VitA = New Hashtable
        _VitD = New Hashtable
        _VitE = New Hashtable
        _Monensin = New Hashtable
        _Lasalocid = New Hashtable
        _Decoquinate = New Hashtable
        _Yeast = New Hashtable
        _Beta_Agonist = New Hashtable
        _Virginiamycin = New Hashtable
        _Aureomycin = New Hashtable
        _Chlortetracycline = New Hashtable
        _Oxytetracycline = New Hashtable
        _Salinomycin = New Hashtable
        _Zinc_Bacitracin = New Hashtable
        _Enzymes = New Hashtable
        _Toxin_Binders = New Hashtable
        _Flavor = New Hashtable
        _Amprolium = New Hashtable
        _Bambermycin = New Hashtable
        _Fenbendazole = New Hashtable
        _MGA = New Hashtable
        _Neomycin_Base = New Hashtable
        _Rabon = New Hashtable
        _Rumatel = New Hashtable
        _Tylosin = New Hashtable
        _Tilmicosin = New Hashtable
        _EDDI = New Hashtable
        _Altosid = New Hashtable
        _Clarifly = New Hashtable
        _Zilpaterol = New Hashtable
        _Niacin = New Hashtable
        _Biotin = New Hashtable
        _Choline = New Hashtable
        _Chromium = New Hashtable
        _Org_Chromium = New Hashtable
        _Org_Zinc = New Hashtable
        _Org_Copper = New Hashtable
        _Org_Manganese = New Hashtable
        _Org_Selenium = New Hashtable
        _Org_Cobalt = New Hashtable
        _Salt = New Hashtable
        _Organic_Fe = New Hashtable
        _Carotene = New Hashtable
        _Beta_Carotene = New Hashtable
        _Thiamine = New Hashtable
        _Natural_Vit_E = New Hashtable
        _Molybdenum = New Hashtable
        _Ca_Avail = New Hashtable
        _P_Avail = New Hashtable
        _Mg_Avail = New Hashtable
        _K_Avail = New Hashtable
        _S_Avail = New Hashtable
        _Na_Avail = New Hashtable
        _Cl_Avail = New Hashtable
        _Fe_Avail = New Hashtable
        _Zn_Avail = New Hashtable
        _Cu_Avail = New Hashtable
        _Mn_Avail = New Hashtable
        _Se_Avail = New Hashtable
        _Co_Avail = New Hashtable
        _I_Avail = New Hashtable
        _VitA_Avail = New Hashtable
        _VitD_Avail = New Hashtable
        _VitE_Avail = New Hashtable
        _RUP_Inputted = New Hashtable
        _RDP_Inputted = New Hashtable
        _Urea = New Hashtable
        _Vegetable_Fat = New Hashtable
        _Animal_Protein = New Hashtable
        _Inputted_NEg = New Hashtable
        _Inputted_NEm = New Hashtable
        _Inputted_NEl = New Hashtable
        _Inputted_TDN = New Hashtable
        _Aflatoxin_B1 = New Hashtable
        _Aflatoxin_B2 = New Hashtable
        _Aflatoxin_G1 = New Hashtable
        _Aflatoxin_G2 = New Hashtable
        _Vomitoxin = New Hashtable
        _DON_3_Acetyl = New Hashtable
        _DON_15_Acetyl = New Hashtable
        _Zearalenone = New Hashtable
        _Ochratoxin = New Hashtable
        _T2 = New Hashtable
        _Fumonisin_B1 = New Hashtable
        _Fumonisin_B2 = New Hashtable
        _Fumonisin_B3 = New Hashtable
        _Mold = New Hashtable
        _Ergot = New Hashtable
        _Slaframine = New Hashtable
        _Patulin = New Hashtable
        _Citrinin = New Hashtable
        _P_Avail_Inputted = New Hashtable
        _uNDF = New Hashtable
        _dNDF_x = New Hashtable
        _dStarch2 = New Hashtable
        _dStarch7 = New Hashtable
        _dNDF_12HR = New Hashtable
        _dNDF_30HR = New Hashtable
        _dNDF_72HR = New Hashtable
        _dNDF_120HR = New Hashtable
        _dNDF_240HR = New Hashtable
        _TSI = New Hashtable
        _Gosypol = New Hashtable
        _DHA = New Hashtable
        _EPA = New Hashtable
        _DPA = New Hashtable
        ' Pools are rebuilt only after all tables have been recreated, so no feed's entries are
        ' wiped by a later reset line.
        For Each s As KeyValuePair(Of String, clsFeed) In _SingletonFeeds
            Calculate_Feed_Pools(s.Value)
        Next
        ' Drinking water and Evaluate run last, after all pools are rebuilt, because both depend
        ' on the full set of pools.
        Calculate_Drinking_Water_Pools()
        Evaluate()
    End Sub
#End Region
End Class

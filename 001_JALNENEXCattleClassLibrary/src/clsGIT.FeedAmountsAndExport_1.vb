' Changes the ration either one feed at a time, by an as-fed amount, or all at once, by rescaling
' every feed to a new total dry-matter intake. It then exports the computed diet values as a flat
' name-to-number dictionary. Both edit methods work on the same shared state: the per-feed DM
' amounts in _Singleton_DMamts, the feed records in _SingletonFeeds, and the four running totals
' for total, non-calf and ration DM plus ration as-fed. Each edit first updates that state, then
' recalculates feed pools, then drinking-water pools, and calls Evaluate last. Export_1 copies the
' resulting totals, concentrations and energy, protein, mineral and vitamin figures into the
' dictionary.
Option Strict On

Imports System
Imports System.Math

Partial Public Class clsGIT

#Region "Sub: Edit_AF_Feed_Amount (subtract AFdiff from total feed amount in AF, redo feed and water calcs)"

    ''' <summary>
    ''' AF_Amt_Diff is added as given, so a negative value removes feed and a positive one adds it.
    ''' FeedID must already be a key in both _SingletonFeeds and _Singleton_DMamts. Each total moves
    ''' by the same change that the feed's own amount moves by, so the totals stay equal to the sums
    ''' they track.
    ''' </summary>
    Public Sub Edit_AF_Feed_Amount(ByVal FeedID As String, ByVal AF_Amt_Diff As Single)

        ' DM is read as a percentage of the as-fed weight, which is why it is divided by 100
        ' before use.
        Dim DM As Single = _SingletonFeeds(FeedID).DM
        ' For example, removing 10 as-fed of a feed at 40% DM gives 10 × 0.40, so the DM change is
        ' -4.
        Dim DM_Amt_Diff As Single = AF_Amt_Diff * (DM / 100.0!)

        _Singleton_DMamts(FeedID) += DM_Amt_Diff
        ' Keeps the feed's DM amount at zero or above when the removal is larger than what is
        ' present; the totals then drop only by what was present.
        If _Singleton_DMamts(FeedID) < 0 Then
            ' Continuing the example, if the feed held 3 DM, the sum is -1. Subtracting that -1
            ' turns the change into -3, exactly what was present.
            DM_Amt_Diff -= _Singleton_DMamts(FeedID)
            ' The as-fed change is recomputed from the reduced DM change so the as-fed total drops
            ' by the same share: -3 / 0.40 = -7.5 rather than -10.
            AF_Amt_Diff = DM_Amt_Diff / (DM / 100.0!)
            _Singleton_DMamts(FeedID) = 0
        End If

        ' The change is applied to the running totals directly rather than re-summing every feed.
        _TotalDMFed += DM_Amt_Diff
        _Ration_TotalDMFed += DM_Amt_Diff
        _Ration_TotalAsFed += AF_Amt_Diff
        ' The feed type is compared as an exact string, so only a feed typed exactly "Calf Liquid
        ' Feed" is kept out of the non-calf total; any other spelling counts as non-calf.
        If _SingletonFeeds(FeedID).FeedType <> "Calf Liquid Feed" Then _TotalDMFed_NonCalf += DM_Amt_Diff

        ' Only the edited feed is passed to Calculate_Feed_Pools here. Set_TotalDMFed instead
        ' empties every pool table and recalculates all feeds. The water pools and Evaluate run
        ' last, after the totals and this feed's pools are updated.
        Calculate_Feed_Pools(_SingletonFeeds(FeedID))
        Calculate_Drinking_Water_Pools()
        Evaluate()

    End Sub

#End Region

#Region "Sub: Set_TotalDMFed (adjust all feed, DWI amounts to meet total DMI)"

    ''' <summary>
    ''' Every feed's DM amount is scaled by the same factor, so each feed's share of the ration is
    ''' unchanged. The non-calf total is rebuilt from the scaled amounts, and the as-fed total is
    ''' scaled by the same factor. When the current total is 0, _TotalDMFed and _Ration_TotalDMFed
    ''' still take newTotalDMFed, while every feed amount stays 0.
    ''' </summary>
    Public Sub Set_TotalDMFed(ByVal newTotalDMFed As Single)
        ' This is the ratio of the new total DMI to the current one, and it is applied to every
        ' feed; for example, going from 20 to 25 gives 1.25. When _TotalDMFed is 0 every feed is
        ' at 0, so the factor is 0 and the amounts and the as-fed total stay at 0.
        Dim conv_factor As Single
        If _TotalDMFed > 0.0! Then conv_factor = newTotalDMFed / _TotalDMFed Else conv_factor = 0.0!

        'loop through feed amounts to reset to new DMI
        Dim FeedIDs As New List(Of String)
        ' Keys, feed types and amounts are copied into parallel lists first. The second loop can
        ' then write into _Singleton_DMamts without altering the collection it is walking through.
        ' Entry q of each list belongs to the same feed.
        Dim FeedTypes As New List(Of String)
        Dim DMamts As New List(Of Single)
        For Each kvp As KeyValuePair(Of String, Single) In _Singleton_DMamts
            FeedIDs.Add(kvp.Key)
            ' Each key in _Singleton_DMamts must also be present in _SingletonFeeds, since its
            ' type is looked up there.
            FeedTypes.Add(_SingletonFeeds(kvp.Key).FeedType)
            DMamts.Add(kvp.Value)
        Next

        Dim FeedID As String
        Dim FeedType As String
        Dim DMamt As Single
        Dim newDMamt As Single
        Dim newDMFed_NonCalves As Single = 0

        ' With no feeds, nothing is scaled and the non-calf total below becomes 0.
        If FeedIDs.Count > 0 Then
            For q As Integer = 0 To FeedIDs.Count - 1
                FeedID = FeedIDs(q)
                FeedType = FeedTypes(q)
                DMamt = DMamts(q)
                ' For example, with a factor of 1.25, a feed at 8 DM becomes 10.
                newDMamt = DMamt * conv_factor
                _Singleton_DMamts(FeedID) = newDMamt
                ' The non-calf total is re-summed from the new amounts, so it keeps excluding calf
                ' liquid feed. For example, with a non-calf feed at 10 and a calf liquid feed at
                ' 2.5, the result is 10.
                If FeedType <> "Calf Liquid Feed" Then newDMFed_NonCalves += newDMamt
            Next
        End If

        'reset DMI calcs
        _TotalDMFed = newTotalDMFed
        _Ration_TotalDMFed = newTotalDMFed
        ' As-fed is scaled by the same factor because each feed's DM percentage is fixed, so its
        ' as-fed amount moves in proportion to its DM. For example, 50 × 1.25 = 62.5.
        _Ration_TotalAsFed *= conv_factor
        _TotalDMFed_NonCalf = newDMFed_NonCalves

        'reset feed calcs
        _DMFed = New Hashtable
        ' These tables are replaced with empty ones before the loop below calls
        ' Calculate_Feed_Pools for every feed. That way no entry computed from the old amounts
        ' carries over. A table not reset in this block would keep its previous contents.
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

        ' Every feed in _SingletonFeeds is recalculated, including any whose DM amount is 0.
        For Each kvp As KeyValuePair(Of String, clsFeed) In _SingletonFeeds
            Calculate_Feed_Pools(kvp.Value)
        Next

        ' Water pools and the evaluation run once, after all feed pools have been rebuilt.
        Calculate_Drinking_Water_Pools()
        Evaluate()

    End Sub

#End Region

#Region "Function: Export_1"

    ''' <summary>
    ''' Builds a new dictionary on each call, so the returned one can be kept or changed by the
    ''' caller without affecting later exports. Dictionary.Add throws on a repeated key, so a new
    ''' entry needs a name not already used here. Some values are read from backing fields and the
    ''' rest through properties on Me.
    ''' </summary>
    Public Function Export_1() As Dictionary(Of String, Single)

        Dim d As New Dictionary(Of String, Single)

        'DMI fields
        d.Add("TotalDMFed", _TotalDMFed)
        d.Add("TotalDMFed_NonCalf", _TotalDMFed_NonCalf)
        d.Add("Ration_TotalDMFed", Me.Ration_TotalDMFed)
        d.Add("Ration_TotalAsFed", Me.Ration_TotalAsFed)

        'feed fields
        d.Add("Total_CP_Intake", Me.Total_CP_Intake)
        ' The urea-free and non-calf figures are read from their fields directly, next to the
        ' property-based totals around them.
        d.Add("Total_UreaFree_CP_Intake", _Total_UreaFree_CP_Intake)
        d.Add("Total_UreaFree_CP_Intake_NonCalf", _Total_UreaFree_CP_Intake_NonCalf)
        d.Add("Total_SP_Intake", Me.Total_SP_Intake)
        d.Add("Total_CHO_Intake", Me.Total_CHO_Intake)
        d.Add("Total_CHO_Intake_NonCalf", _Total_CHO_Intake_NonCalf)
        d.Add("Total_NFC_Intake", Me.Total_NFC_Intake)
        d.Add("Total_Forage_Intake", Me.Total_Forage_Intake)
        d.Add("Total_Conc_Intake", Me.Total_Conc_Intake)
        d.Add("Total_NDF_Intake", Me.Total_NDF_Intake)
        d.Add("Total_ADF_Intake", Me.Total_ADF_Intake)
        d.Add("Total_peNDF_Intake", Me.Total_peNDF_Intake)
        d.Add("Total_ForageNDF_Intake", Me.Total_ForageNDF_Intake)
        d.Add("Total_ForageADF_Intake", Me.Total_ForageADF_Intake)
        d.Add("Total_NDIP_Intake", Me.Total_NDIP_Intake)
        d.Add("Total_ADIP_Intake", Me.Total_ADIP_Intake)
        d.Add("Total_EE_Intake", Me.Total_EE_Intake)
        d.Add("Total_EE_Intake_NonCalf", _Total_EE_Intake_NonCalf)
        d.Add("Total_Ash_Intake", Me.Total_Ash_Intake)
        d.Add("Total_Ash_Intake_NonCalf", _Total_Ash_Intake_NonCalf)
        d.Add("Total_Lignin_Intake", Me.Total_Lignin_Intake)
        d.Add("Total_Lignin_perDM_Intake", Me.Total_Lignin_perDM_Intake)
        d.Add("Total_Lactic_Intake", Me.Total_Lactic_Intake)
        d.Add("Total_Butyric_Intake", Me.Total_Butyric_Intake)
        d.Add("Total_SilAcid_Intake", Me.Total_SilAcid_Intake)
        d.Add("Total_OtherOAs_Intake", Me.Total_OtherOAs_Intake)
        d.Add("Total_Sugar_Intake", Me.Total_Sugar_Intake)
        d.Add("Total_Starch_Intake", Me.Total_Starch_Intake)
        d.Add("Total_SolFiber_Intake", Me.Total_SolFiber_Intake)
        d.Add("Total_CHO_A1_Intake", Me.Total_CHO_A1_Intake)
        d.Add("Total_CHO_A2_Intake", Me.Total_CHO_A2_Intake)
        d.Add("Total_CHO_A3_Intake", Me.Total_CHO_A3_Intake)
        d.Add("Total_CHO_A4_Intake", Me.Total_CHO_A4_Intake)
        d.Add("Total_CHO_B1_Intake", Me.Total_CHO_B1_Intake)
        d.Add("Total_CHO_B2_Intake", Me.Total_CHO_B2_Intake)
        d.Add("Total_CHO_B3_Intake", Me.Total_CHO_B3_Intake)
        d.Add("Total_CHO_C_Intake", Me.Total_CHO_C_Intake)
        d.Add("Total_Prot_A_Intake", Me.Total_Prot_A_Intake)
        d.Add("Total_Prot_B1_Intake", Me.Total_Prot_B1_Intake)
        d.Add("Total_Prot_B2_Intake", Me.Total_Prot_B2_Intake)
        d.Add("Total_Prot_B3_Intake", Me.Total_Prot_B3_Intake)
        d.Add("Total_Prot_C_Intake", Me.Total_Prot_C_Intake)
        d.Add("Total_C12_0_Intake", Me.Total_C12_0_Intake)
        d.Add("Total_C14_0_Intake", Me.Total_C14_0_Intake)
        d.Add("Total_C16_0_Intake", Me.Total_C16_0_Intake)
        d.Add("Total_C16_1_Intake", Me.Total_C16_1_Intake)
        d.Add("Total_C18_0_Intake", Me.Total_C18_0_Intake)
        d.Add("Total_C18_1_Trans_Intake", Me.Total_C18_1_Trans_Intake)
        d.Add("Total_C18_1_Cis_Intake", Me.Total_C18_1_Cis_Intake)
        d.Add("Total_C18_2_Intake", Me.Total_C18_2_Intake)
        d.Add("Total_C18_3_Intake", Me.Total_C18_3_Intake)
        d.Add("Total_C18_4_Intake", Me.Total_C18_4_Intake)
        d.Add("Total_OtherLipid_Intake", Me.Total_OtherLipid_Intake)
        d.Add("Total_IntTFA", Me.Total_IntTFA)
        d.Add("Total_LCFA_Intake", Me.Total_LCFA_Intake)
        d.Add("Total_Glycerol_Intake", Me.Total_Glycerol_Intake)
        d.Add("Total_Pigment_Intake", Me.Total_Pigment_Intake)
        d.Add("Total_NEl_3X_Intake", Me.Total_NEl_3X_Intake)
        ' From here the entries are the diet concentration and ratio values, exported under their
        ' property names.
        d.Add("peNDFConc", Me.peNDFConc)
        d.Add("ForageConc", Me.ForageConc)
        d.Add("ConcConc", Me.ConcConc)
        d.Add("DietCPConc", Me.DietCPConc)
        d.Add("DietSPConc", Me.DietSPConc)
        d.Add("per_SP_of_CP", Me.per_SP_of_CP)
        d.Add("DietEEConc", Me.DietEEConc)
        d.Add("DietNFCConc", Me.DietNFCConc)
        d.Add("ADFConc", Me.ADFConc)
        d.Add("NDFConc", Me.NDFConc)
        d.Add("ForageNDFConc", Me.ForageNDFConc)
        d.Add("ForageADFConc", Me.ForageADFConc)
        d.Add("per_Forage_of_NDF", Me.per_Forage_of_NDF)
        d.Add("per_Forage_of_BW", Me.per_Forage_of_BW)
        d.Add("LigninConc", Me.LigninConc)
        d.Add("Lignin_perDM_Conc", Me.Lignin_perDM_Conc)
        d.Add("LacticConc", Me.LacticConc)
        d.Add("ButyricConc", Me.ButyricConc)
        d.Add("SilAcidConc", Me.SilAcidConc)
        d.Add("OtherOAsConc", Me.OtherOAsConc)
        d.Add("SugarConc", Me.SugarConc)
        d.Add("StarchConc", Me.StarchConc)
        d.Add("SolFiberConc", Me.SolFiberConc)
        d.Add("LCFAConc", Me.LCFAConc)
        d.Add("AshConc", Me.AshConc)
        d.Add("CHO_A1_Conc", Me.CHO_A1_Conc)
        d.Add("CHO_A2_Conc", Me.CHO_A2_Conc)
        d.Add("CHO_A3_Conc", Me.CHO_A3_Conc)
        d.Add("CHO_A4_Conc", Me.CHO_A4_Conc)
        d.Add("CHO_B1_Conc", Me.CHO_B1_Conc)
        d.Add("CHO_B2_Conc", Me.CHO_B2_Conc)
        d.Add("CHO_B3_Conc", Me.CHO_B3_Conc)
        d.Add("CHO_C_Conc", Me.CHO_C_Conc)
        d.Add("Prot_A_Conc", Me.Prot_A_Conc)
        d.Add("Prot_B1_Conc", Me.Prot_B1_Conc)
        d.Add("Prot_B2_Conc", Me.Prot_B2_Conc)
        d.Add("Prot_B3_Conc", Me.Prot_B3_Conc)
        d.Add("Prot_C_Conc", Me.Prot_C_Conc)
        d.Add("NEl_3X_Conc", Me.NEl_3X_Conc)


        'calculation fields
        d.Add("ProteinIntake", Me.ProteinIntake)
        d.Add("UreaFree_ProteinIntake", _UreaFree_ProteinIntake)
        d.Add("CHOIntake", Me.CHOIntake)
        d.Add("Fat_Intake", Me.Fat_Intake)
        d.Add("FecalProtein", Me.FecalProtein)
        d.Add("FecalCHO", Me.FecalCHO)
        d.Add("FecalFat", Me.FecalFat)
        d.Add("ProteinDiff", Me.ProteinDiff)
        d.Add("CHODiff", Me.CHODiff)
        d.Add("FatDiff", Me.FatDiff)
        d.Add("AdjustedFatDiff", Me.AdjustedFatDiff)
        d.Add("TotalAppTDN", Me.TotalAppTDN)
        d.Add("perTotalAppTDN", Me.perTotalAppTDN)
        d.Add("Protein_DE_Conc", Me.Protein_DE_Conc)
        d.Add("CHO_DE_Conc", Me.CHO_DE_Conc)
        d.Add("FA_DE_Conc", Me.FA_DE_Conc)
        d.Add("Total_DE_Conc", Me.Total_DE_Conc)
        d.Add("Total_DE_wo_FatModel", Me.Total_DE_wo_FatModel)
        d.Add("ME_LactCows", Me.ME_LactCows)
        d.Add("ME_LactCows_Conc", Me.ME_LactCows_Conc)
        d.Add("ME_Other", Me.ME_Other)
        d.Add("ME_Other_Conc", Me.ME_Other_Conc)
        d.Add("NEl_LactCows", Me.NEl_LactCows)
        d.Add("NEl_LactCows_Conc", Me.NEl_LactCows_Conc)
        d.Add("NEl_Other", Me.NEl_Other)
        d.Add("NEl_Other_Conc", Me.NEl_Other_Conc)
        d.Add("NEg_LactCows", Me.NEg_LactCows)
        d.Add("NEg_LactCows_Conc", Me.NEg_LactCows_Conc)
        d.Add("NEg_Other", Me.NEg_Other)
        d.Add("NEg_Other_Conc", Me.NEg_Other_Conc)
        d.Add("NEm_LactCows", Me.NEm_LactCows)
        d.Add("NEm_LactCows_Conc", Me.NEm_LactCows_Conc)
        d.Add("NEm_Other", Me.NEm_Other)
        d.Add("NEm_Other_Conc", Me.NEm_Other_Conc)
        d.Add("Total_ME", Me.Total_ME)
        d.Add("Total_NEl", Me.Total_NEl)
        d.Add("Total_NEg", Me.Total_NEg)
        d.Add("Total_NEm", Me.Total_NEm)
        d.Add("ME_Conc", Me.ME_Conc)
        d.Add("NEl_Conc", Me.NEl_Conc)
        d.Add("NEg_Conc", Me.NEg_Conc)
        d.Add("NEm_Conc", Me.NEm_Conc)
        d.Add("per_RUP_of_CP", Me.per_RUP_of_CP)
        d.Add("per_RUP_of_DM", Me.per_RUP_of_DM)
        d.Add("per_RDP_of_CP", Me.per_RDP_of_CP)
        d.Add("per_RDP_of_DM", Me.per_RDP_of_DM)
        d.Add("Total_RUP", Me.Total_RUP)
        d.Add("Total_RDP", Me.Total_RDP)
        d.Add("MP_Feed", Me.MP_Feed)
        d.Add("MP_Bact", Me.MP_Bact)
        d.Add("MP_Total", Me.MP_Total)
        d.Add("per_MP_Feed", Me.per_MP_Feed)
        d.Add("per_MP_Bact", Me.per_MP_Bact)
        ' AA_to_MP and AA_to_EAA are read by position 0 to 9. The pairing of each position with
        ' its amino-acid suffix exists only in these lines, so the two blocks must keep the same
        ' order as each other and as those arrays.
        d.Add("AA_to_MP_MET", AA_to_MP(0))
        d.Add("AA_to_MP_LYS", AA_to_MP(1))
        d.Add("AA_to_MP_ARG", AA_to_MP(2))
        d.Add("AA_to_MP_THR", AA_to_MP(3))
        d.Add("AA_to_MP_LEU", AA_to_MP(4))
        d.Add("AA_to_MP_ILE", AA_to_MP(5))
        d.Add("AA_to_MP_VAL", AA_to_MP(6))
        d.Add("AA_to_MP_HIS", AA_to_MP(7))
        d.Add("AA_to_MP_PHE", AA_to_MP(8))
        d.Add("AA_to_MP_TRP", AA_to_MP(9))
        d.Add("AA_to_EAA_MET", AA_to_EAA(0))
        d.Add("AA_to_EAA_LYS", AA_to_EAA(1))
        d.Add("AA_to_EAA_ARG", AA_to_EAA(2))
        d.Add("AA_to_EAA_THR", AA_to_EAA(3))
        d.Add("AA_to_EAA_LEU", AA_to_EAA(4))
        d.Add("AA_to_EAA_ILE", AA_to_EAA(5))
        d.Add("AA_to_EAA_VAL", AA_to_EAA(6))
        d.Add("AA_to_EAA_HIS", AA_to_EAA(7))
        d.Add("AA_to_EAA_PHE", AA_to_EAA(8))
        d.Add("AA_to_EAA_TRP", AA_to_EAA(9))

        ' Three groups of 17 keys follow, for diet total, added and overall total. Each group
        ' lists the minerals and vitamins in the same order, Ca through VitE, so a new nutrient
        ' needs a line in all three groups.
        d.Add("Ca_Diet_Total", Me.Ca_Diet_Total)
        d.Add("P_Diet_Total", Me.P_Diet_Total)
        d.Add("Mg_Diet_Total", Me.Mg_Diet_Total)
        d.Add("K_Diet_Total", Me.K_Diet_Total)
        d.Add("S_Diet_Total", Me.S_Diet_Total)
        d.Add("Na_Diet_Total", Me.Na_Diet_Total)
        d.Add("Cl_Diet_Total", Me.Cl_Diet_Total)
        d.Add("Fe_Diet_Total", Me.Fe_Diet_Total)
        d.Add("Zn_Diet_Total", Me.Zn_Diet_Total)
        d.Add("Cu_Diet_Total", Me.Cu_Diet_Total)
        d.Add("Mn_Diet_Total", Me.Mn_Diet_Total)
        d.Add("Se_Diet_Total", Me.Se_Diet_Total)
        d.Add("Co_Diet_Total", Me.Co_Diet_Total)
        d.Add("I_Diet_Total", Me.I_Diet_Total)
        d.Add("VitA_Diet_Total", Me.VitA_Diet_Total)
        d.Add("VitD_Diet_Total", Me.VitD_Diet_Total)
        d.Add("VitE_Diet_Total", Me.VitE_Diet_Total)

        d.Add("Ca_Added", Me.Ca_Added)
        d.Add("P_Added", Me.P_Added)
        d.Add("Mg_Added", Me.Mg_Added)
        d.Add("K_Added", Me.K_Added)
        d.Add("S_Added", Me.S_Added)
        d.Add("Na_Added", Me.Na_Added)
        d.Add("Cl_Added", Me.Cl_Added)
        d.Add("Fe_Added", Me.Fe_Added)
        d.Add("Zn_Added", Me.Zn_Added)
        d.Add("Cu_Added", Me.Cu_Added)
        d.Add("Mn_Added", Me.Mn_Added)
        d.Add("Se_Added", Me.Se_Added)
        d.Add("Co_Added", Me.Co_Added)
        d.Add("I_Added", Me.I_Added)
        d.Add("VitA_Added", Me.VitA_Added)
        d.Add("VitD_Added", Me.VitD_Added)
        d.Add("VitE_Added", Me.VitE_Added)

        d.Add("Ca_Total", Me.Ca_Total)
        d.Add("P_Total", Me.P_Total)
        d.Add("Mg_Total", Me.Mg_Total)
        d.Add("K_Total", Me.K_Total)
        d.Add("S_Total", Me.S_Total)
        d.Add("Na_Total", Me.Na_Total)
        d.Add("Cl_Total", Me.Cl_Total)
        d.Add("Fe_Total", Me.Fe_Total)
        d.Add("Zn_Total", Me.Zn_Total)
        d.Add("Cu_Total", Me.Cu_Total)
        d.Add("Mn_Total", Me.Mn_Total)
        d.Add("Se_Total", Me.Se_Total)
        d.Add("Co_Total", Me.Co_Total)
        d.Add("I_Total", Me.I_Total)
        d.Add("VitA_Total", Me.VitA_Total)
        d.Add("VitD_Total", Me.VitD_Total)
        d.Add("VitE_Total", Me.VitE_Total)

        ' Every key is added unconditionally, so every call returns the same set of names,
        ' whatever the ration holds.
        Return d

    End Function

#End Region

End Class

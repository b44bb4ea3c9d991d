Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Math

#Region " clsCattle code "
Partial Public Class clsCattle

#Region "Enumerations"

#End Region

#Region "Constructor"

#End Region

#Region "Destructor"

#End Region

#Region "IDisposable"

#End Region

#Region "Compiled Code"

    Public Sub Edit_Ration_Feed_AF_Amount(ByVal FeedID As String, ByVal orgAFamt As Single, _
                                          ByVal newAFamt As Single, ByVal Formulator As String, _
                                          Optional ByVal Evaluate_Cattle As Boolean = True)
        Dim AFamtChg As Single = newAFamt - orgAFamt
        Dim DMamtChg, DM_Pct_of_Feed As Single
        Dim org_Singleton_DM_amt, new_Singleton_DM_amt As Single
        Dim org_Singleton_Composite_amounts, new_Singleton_Composite_amounts, Singleton_Composite_Chgs As New Dictionary(Of String, Single)

        If Not _Ration.Recipe.IsComposite(FeedID) Then
            DM_Pct_of_Feed = DirectCast(_Ration.Recipe(FeedID), clsFeed).DM / 100.0
            DMamtChg = AFamtChg * DM_Pct_of_Feed
            _GIT.Edit_AF_Feed_Amount(FeedID, AFamtChg)
            _Ration.Edit_AF_Amount(FeedID, orgAFamt, newAFamt, Formulator)
        Else
            Dim tmpComp As clsComposite = DirectCast(_Ration.Recipe(FeedID), clsComposite)
            ' The composite is converted from as-fed to DM first, then split into its singleton
            ' feeds so the GIT can be changed per singleton, in DM.
            org_Singleton_DM_amt = tmpComp.Get_DM_Amt(orgAFamt)
            new_Singleton_DM_amt = tmpComp.Get_DM_Amt(newAFamt)
            org_Singleton_Composite_amounts = DirectCast(_Ration.Recipe(FeedID), clsComposite).Get_Singleton_DM_Amounts(org_Singleton_DM_amt)
            new_Singleton_Composite_amounts = DirectCast(_Ration.Recipe(FeedID), clsComposite).Get_Singleton_DM_Amounts(new_Singleton_DM_amt)

            Singleton_Composite_Chgs = New Dictionary(Of String, Single)
            For Each kvp As KeyValuePair(Of String, Single) In new_Singleton_Composite_amounts
                Dim Singleton_FeedID As String = kvp.Key
                ' Both dictionaries come from the same composite, so the keys should match; a
                ' singleton present only in the new amounts would throw KeyNotFoundException here.
                DMamtChg = new_Singleton_Composite_amounts(Singleton_FeedID) - org_Singleton_Composite_amounts(Singleton_FeedID)
                Singleton_Composite_Chgs.Add(kvp.Key, DMamtChg)
            Next kvp
            ' Adjust the Feed Inventory singleton feeds.
            _GIT.Edit_DM_Feed_Amounts(Singleton_Composite_Chgs)
            _Ration.Edit_AF_Amount(FeedID, orgAFamt, newAFamt, Formulator)
        End If
        ' Intake changed, so growth must be recalculated; passing Evaluate_Cattle = False lets a
        ' caller make several edits and evaluate once.
        Evaluate_Growth = True
        ' Go thru the Evaluate() routine
        If Evaluate_Cattle Then Evaluate()
    End Sub

    Public Sub Edit_Ration_Composite(ByVal newComp As clsComposite, Optional ByVal newComp_DMamt As Single = -1)
        Dim CompID As String = newComp.ID
        ' The old composite is found by the new composite's ID, so an edited composite must keep
        ' the ID of the recipe entry it replaces.
        Dim oldComp As clsComposite = DirectCast(_Ration.Recipe(CompID), clsComposite)
        Dim org_Composite_DMamt As Single = _Ration.DMFed(CompID)
        ' A negative amount, the default -1, keeps the composite's current DM fed.
        If newComp_DMamt < 0 Then newComp_DMamt = org_Composite_DMamt
        ' Replace the Ration Recipe with the edited Composite
        ' Update the GIT with any changes in the amount of:
        ' Any feeds that stayed in the Composite
        ' Any feeds that are now in the Composite that were not in the Composite before
        ' Any feeds that were in the Composite and are no longer
        Dim org_Singleton_Composite_amounts As Dictionary(Of String, Single) = oldComp.Get_Singleton_DM_Amounts(org_Composite_DMamt)
        Dim new_Singleton_Composite_amounts As Dictionary(Of String, Single) = newComp.Get_Singleton_DM_Amounts(newComp_DMamt)
        _Ration.Recipe.ReplaceFeed(CompID, newComp)
        ' Feeds new to the model are taken as a rebuild gives them (CHO-B3 digestibility included).
        Dim Ration_Fds As Dictionary(Of String, clsFeed) = _Ration.Get_Singleton_Feeds
        Dim Singleton_FeedID As String
        Dim org_Singleton_DM_amt, new_Singleton_DM_amt As Single
        Dim Singleton_FeedChgs As New Dictionary(Of String, Single)
        Dim Singleton_FeedsToAdd As New List(Of clsFeed)
        Dim Singleton_FeedAmountsToAdd As New List(Of Single)
        Dim Singleton_FeedsToRemove As New List(Of String)

        For Each singlekvp As KeyValuePair(Of String, Single) In new_Singleton_Composite_amounts
            Singleton_FeedID = singlekvp.Key
            new_Singleton_DM_amt = singlekvp.Value
            ' A feed the GIT already holds (in the old composite, or fed apart from it) only
            ' changes by the difference; the old composite's amount is 0 when it was not there.
            If _GIT.SingletonFeeds.ContainsKey(Singleton_FeedID) Then
                org_Singleton_Composite_amounts.TryGetValue(Singleton_FeedID, org_Singleton_DM_amt)
                Singleton_FeedChgs.Add(Singleton_FeedID, new_Singleton_DM_amt - org_Singleton_DM_amt)
            Else
                ' A feed new to the GIT goes to it with its full DM amount, not a change.
                Singleton_FeedsToAdd.Add(Ration_Fds(Singleton_FeedID))
                Singleton_FeedAmountsToAdd.Add(new_Singleton_DM_amt)
            End If
        Next singlekvp
        ' ID the feeds to remove
        For Each singlekvp As KeyValuePair(Of String, Single) In org_Singleton_Composite_amounts
            Singleton_FeedID = singlekvp.Key
            If Not new_Singleton_Composite_amounts.ContainsKey(Singleton_FeedID) Then
                ' A feed that the ration still feeds apart from the composite only loses the old amount.
                If Ration_Fds.ContainsKey(Singleton_FeedID) Then Singleton_FeedChgs.Add(Singleton_FeedID, -singlekvp.Value) Else Singleton_FeedsToRemove.Add(Singleton_FeedID)
            End If
        Next singlekvp
        ' Remove feeds from the GIT
        If Singleton_FeedsToRemove.Count > 0 Then _GIT.Remove_Feeds(Singleton_FeedsToRemove, False)
        ' Add feeds to the GIT
        If Singleton_FeedsToAdd.Count > 0 Then _GIT.Add_Feeds(Singleton_FeedsToAdd, Singleton_FeedAmountsToAdd)
        ' Adjust the Feed Inventory singleton feeds.
        If Singleton_FeedChgs.Count > 0 Then _GIT.Edit_DM_Feed_Amounts(Singleton_FeedChgs)

        Evaluate_Growth = True
        ' Unlike Edit_Ration_Feed_AF_Amount, this always evaluates.
        Evaluate()
    End Sub

    ''' <summary>
    ''' Remove a farm feed source from any Supplement feed sources
    ''' </summary>
    ''' <param name="FeedName">The name of the feed, e.g., Hay, Corn</param>
    ''' <param name="Source">a feed source string that has one of the following values: Supplement, Forage, Concentrate, Other</param>
    ''' <param name="SourceID">a value of the format "Feed ID; Lot number" where Feed ID is the identification for the feed and Lot number is the inventory lot</param>
    ''' <param name="Mill_ID">If Source = Supplement and feed is a Supplement mix, if this source is a supplement from this mill, then "Mill";
    ''' otherwise "Farm".</param>
    ''' <remarks></remarks>
    Public Sub Farm_Feed_Removed(ByVal FeedName As String, ByVal Source As String, _
                                 ByVal SourceID As String, ByVal Mill_ID As String)
        ' Search thru _AA_Supp_Fds to see if this is one of its vitamin/mineral feed sources
        ' If so, then remove it.
        ' This action exists in case a feed source in InventoryValues is removed that is one of the trace mineral/vitamin sources for the supplement
        ' when the Supplement inventory lot was originally created.
        Dim Cnt As Integer
        If _AA_Supp_Fds.Count > 0 Then
            For Cnt = 0 To _AA_Supp_Fds.Count - 1
                If _AA_Supp_Fds(Cnt).IsMatch(FeedName, Source, SourceID, Mill_ID) = True Then
                    ' Stops after the first match, so only one supplement source is removed per
                    ' call; continuing would also run the index past the list, since the For bound
                    ' was fixed before RemoveAt shortened it.
                    _AA_Supp_Fds.RemoveAt(Cnt)
                    Exit For
                End If
            Next Cnt
        End If
    End Sub

    Public Sub Evaluate()
        Dim EndTime As DateTime = DateAndTime.Now
        Dim Dairy As Boolean

        If Evaluate_All = True Then
            Evaluate_BreedValues = True
            Evaluate_MG = True
            Evaluate_Uterus = True
            Evaluate_TargetWeightsAndGain = True
            Evaluate_CETI_PETI = True
            Evaluate_Growth = True
            Evaluate_Reserves = True
        End If
        If _BreedType = "Dairy" Then
            Dairy = True
        Else : Dairy = False
        End If

        Clear_Hashtables()

        ' Each stage clears its own flag and raises the flags of the stages that depend on it, so
        ' later stages recalculate in this same call.
        If Evaluate_BreedValues = True Then
            SetBreedValues()
            Evaluate_BreedValues = False
            Evaluate_MG = True
        End If
        If Evaluate_TargetWeightsAndGain = True Then
            TargetWeightsAndGain()
            Evaluate_TargetWeightsAndGain = False
            Evaluate_MG = True
            Evaluate_Growth = True
            ' _FBW is only final after TargetWeightsAndGain, so the GIT receives it here rather
            ' than before.
            _GIT.Edit_FBW(_FBW)
        End If

        ' Calculate milk estimated by the MilkGrowth Object
        If Evaluate_MG = True Then
            _MG.Update(Me.Species, _Breed_1, Dairy, _FBW, _MilkProduction, _MilkFat, _MilkProtein, _
                        _MilkLactose, _Week_of_Peak_Lact, _RelativeMilkProd, _Breed_PeakMilk, _Breed_MilkFat, _
                        _Breed_MilkProtein, _WOL, _Age, _NELact_to_MELact, _NPLact_to_MPLact, _
                        AA_Milk, AA_Lact_Eff, _Beef_Milk_Adj_24mo, _Beef_Milk_Adj_36mo)
            _MG.Evaluate()
            Evaluate_MG = False
        End If
        Dim milk As Single = MG.MilkProduction
        ' Calculate Uterine calfbearing values using the Uterus Object
        If Evaluate_Uterus = True Then
            _Uterus.Update(Me.Species, Dairy, _CBW, _DaysPreg, _Bell_Preg_NE_to_ME, _Bell_Preg_NP_to_MP, _
                        _BeefNRC_Preg_NE_to_ME, _BeefNRC_Preg_NP_to_MP, AA_Tissue, AA_Preg)
            _Uterus.Evaluate()
            Evaluate_Uterus = False
        End If
        ' Set Cold effective temperature index
        If _Temp < 20 Then
            _CETI = 10 'CETI and PETI are not included in the Feed and Water Management Module for Horses
        Else : _CETI = CSng(27.88 - (0.456 * _Temp) + _
                           (0.010754 * _Temp ^ 2) - _
                           (0.4905 * _RH) + _
                           (0.00088 * _RH ^ 2) + _
              (1.1507 * (0.2778 * _Wind)) - _
(0.126447 * (0.2778 * _Wind) ^ 2) + _
              (0.019876 * _Temp * _RH) - _
              (0.046313 * _Temp * (0.2778 * _Wind)) + _
              (0.4167 * _HrsInSun))
        End If
        ' Calculate Previous day CETI 
        If _Prev_Temp < 20 Then
            _PETI = 10 'CETI and PETI are not included in the Feed and Water Management Module for Horses
        Else : _PETI = CSng(27.88 - (0.456 * _Prev_Temp) + _
                          (0.010754 * _Prev_Temp ^ 2) - _
                          (0.4905 * _Prev_RH) + _
                          (0.00088 * _Prev_RH ^ 2) + _
              (1.1507 * (0.2778 * _Prev_Wind)) - _
(0.126447 * (0.2778 * _Prev_Wind) ^ 2) + _
              (0.019876 * _Prev_Temp * _Prev_RH) - _
              (0.046313 * _Prev_Temp * (0.2778 * _Prev_Wind)) + _
              (0.4167 * _Prev_HrsInSun))
        End If
        GeneralCalcs()
        ' Calculate growth and weight change using the Growth Object
        If Evaluate_Growth Then
            _Growth.Update(Me.Species, Dairy, _MatureSBW, _FBW, _EquivEBW, _EquivSBW, _EBG, _SWG, _
                          _ADG, _DaysSinceCalving, _DaysPreg, _GIT.NEg_Conc, _
                          _GIT.ME_Conc, AA_Tissue, TotalDMFed, MG.MEng_Req, Uterus.MEng_Req)
            _Growth.Evaluate()
            ' Reserves use _Growth.NP_to_MP, so any growth recalculation forces the reserves stage
            ' to run again.
            Evaluate_Reserves = True
            Evaluate_Growth = False
        End If
        ' Calculate changes in body energy and protein reserves (excluding body fat) using the Reserves Object
        If Evaluate_Reserves Then
            _Reserves.Update(Me.Species, _BCS9, _EBW, _Target_BCS9, _DaysToReachTargetBCS, _Growth.NP_to_MP, AA_Tissue)
            _Reserves.Evaluate()
            Evaluate_Reserves = False
        End If
        ' Calculate the clip of wool using the Wool Object
        _Wool.Evaluate()
        ' These run on every call, after all flagged stages, so they see the current milk, uterus,
        ' growth and reserves results.
        L1_EnergyCalcs()
        L1_ProteinCalcs()
        ProteinMaintenance()
        ProteinBalance()
        EnergyMaintenance()
        EnergyBalance()
        ReservesBalance()
        MineralReqsAndBalances()
        PredictedDryMatterIntake()
        NutrientFlowsAndBalances()
        AminoAcidReqAndBalances()
        Predicted_Methane_and_CO2()
        Milk_Fever_Risk_Calculation()
        AA_Predicted_Production()
        CalculateOptimizerFeedValues()
    End Sub

#Region " Calculation Methods "

    '*************************************************************************
    Public Sub SetBreedValues()
        ' Sets values for: Breed_NEm, Breed_BirthWt, Breed_PeakMilk Breed_MilkFat, 
        ' Breed_MilkProtein, Breed_Target1stBreeding Breed_HideThickness, Breed_Z, Breed_r
        If InStr(_BreedingSystem, "Str") > 0 Then
            _Breed_NEm = _Breed_1_Table_NEm
            _Breed_BirthWt = _Breed_1_Table_BirthWt
            _Breed_PeakMilk = _Breed_1_Table_PeakMilk
            _Breed_MilkFat = _Breed_1_Table_MilkFat
            _Breed_MilkProtein = _Breed_1_Table_MilkProtein
            _Breed_Target1stBreeding = _Breed_1_Table_Target_1st_Breeding
            _Breed_HideThickness = _Breed_1_Table_HideThickness
            _Breed_z = _Breed_1_Table_z
            _Breed_r = _Breed_1_Table_r
        ElseIf InStr(_BreedingSystem, "Two") > 0 Or _
                InStr(_BreedingSystem, "2") > 0 Then
            ' Two-breed values are the plain mean of both breed tables.
            _Breed_NEm = (_Breed_1_Table_NEm + _Breed_2_Table_NEm) / 2
            _Breed_BirthWt = (_Breed_1_Table_BirthWt + _Breed_2_Table_BirthWt) / 2
            _Breed_PeakMilk = (_Breed_1_Table_PeakMilk + _Breed_2_Table_PeakMilk) / 2
            _Breed_MilkFat = (_Breed_1_Table_MilkFat + _Breed_2_Table_MilkFat) / 2
            _Breed_MilkProtein = (_Breed_1_Table_MilkProtein + _Breed_2_Table_MilkProtein) / 2
            _Breed_Target1stBreeding = (_Breed_1_Table_Target_1st_Breeding + _Breed_2_Table_Target_1st_Breeding) / 2
            _Breed_HideThickness = (_Breed_1_Table_HideThickness + _Breed_2_Table_HideThickness) / 2
            _Breed_z = (_Breed_1_Table_z + _Breed_2_Table_z) / 2
            _Breed_r = (_Breed_1_Table_r + _Breed_2_Table_r) / 2
        ElseIf InStr(_BreedingSystem, "Three") > 0 Or _
                InStr(_BreedingSystem, "3") > 0 Then
            ' Three-breed rotation weighs breed 1 by half and breeds 2 and 3 by a quarter each,
            ' e.g. NEm 0.08, 0.10, 0.06 gives 0.04 + 0.04 = 0.08.
            _Breed_NEm = _Breed_1_Table_NEm / 2 + _
                         (_Breed_2_Table_NEm + _Breed_3_Table_NEm) / 4
            _Breed_BirthWt = _Breed_1_Table_BirthWt / 2 + _
                         (_Breed_2_Table_BirthWt + _Breed_3_Table_BirthWt) / 4
            _Breed_PeakMilk = _Breed_1_Table_PeakMilk / 2 + _
             (_Breed_2_Table_PeakMilk + _Breed_3_Table_PeakMilk) / 4
            _Breed_MilkFat = _Breed_1_Table_MilkFat / 2 + _
                         (_Breed_2_Table_MilkFat + _Breed_3_Table_MilkFat) / 4
            _Breed_MilkProtein = _Breed_1_Table_MilkProtein / 2 + _
                         (_Breed_2_Table_MilkProtein + _Breed_3_Table_MilkProtein) / 4
            _Breed_Target1stBreeding = _Breed_1_Table_Target_1st_Breeding / 2 + _
             (_Breed_2_Table_Target_1st_Breeding + _Breed_3_Table_Target_1st_Breeding) / 4
            _Breed_HideThickness = _Breed_1_Table_HideThickness / 2 + _
                         (_Breed_2_Table_HideThickness + _Breed_3_Table_HideThickness) / 4
            _Breed_z = _Breed_1_Table_z / 2 + _
                         (_Breed_2_Table_z + _Breed_3_Table_z) / 4
            _Breed_r = _Breed_1_Table_r / 2 + _
                         (_Breed_2_Table_r + _Breed_3_Table_r) / 4
        End If
    End Sub

    '*************************************************************************
    Public Sub TargetWeightsAndGain()
        ' Algorithm to calculate targets for BW, target ADG, Algorithm to determine lactation number
        ' Target weights are functions of the mature weights.
        ' These functions were derived from regression equations estimated
        ' using the NRC Fact Files.  For beef cows (Fact-File 17), the equations used BW_fat, not BW_FF.
        ' For the other classes of cattle, BW_ff was used.
        Dim tw As TargetWeights   'The target weight enumeration
        ' The ratio arrays are indexed by the TargetWeights value, so they need one entry per
        ' value from Breeding to End; the last two share the beyond-third ratio.
        Dim Target_Ratio_Beef() As Single = {_Breed_Target1stBreeding, Target_1st_Lact_Beef, Target_2nd_Lact_Beef, _
                                             Target_3rd_Lact_Beef, Target_gt3rd_Lact_Beef, Target_gt3rd_Lact_Beef}
        Dim Target_Ratio_Dairy() As Single = {_Breed_Target1stBreeding, Target_1st_Lact_Dairy, Target_2nd_Lact_Dairy, _
                                              Target_3rd_Lact_Dairy, Target_gt3rd_Lact_Dairy, Target_gt3rd_Lact_Dairy}
        Dim CBW As Single

        ' Get the normalized conceptus weight
        CBW = Get_Conceptus_Weight()
        ' Months are converted at 30.4 days each; 24 months gives CInt(729.6) = 730 days.
        _Age_Days = CInt(_Age * 30.4)
        _CI_Days = CInt(_CalvingInterval * 30.4)
        _AOFC_Days = CInt(_AOFC * 30.4)
        ' First breeding is 280 days before first calving, floored at 0 and not rounded, e.g. AOFC
        ' 24 gives 449.6.
        _DaysAt1stBreeding = Max(_AOFC * 30.4 - 280, 0)
        _WOL = CSng(_DaysSinceCalving / 7)
        ' When _Age < AOFC (age of first calving), the animal has not been bred yet,
        ' thus _LactNum has to be zero. If _Age >= AOFC, then _LactNum could be zero for a regular
        ' dry animal or > 0 for a lactating dairy animal
        If _Age < _AOFC Then        ' Animal is not yet old enough for pregnancy
            _LactNum = 0            ' No lactation was ever experienced
        ElseIf _CalvingInterval > 0 Then
            ' Animal is bred therefore _Lact > 0
            _LactNum = CInt(1 + Int((_Age - _AOFC) / _CalvingInterval))
        Else : _LactNum = 0         'If _CalvingInterval = 0 then _LactNum = 0
        End If

        'DryCowAlgorithm
        Select Case _AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Dual Purpose", "Lactating Sheep", "Lactating Goat", "Dry Sheep", "Dry Goat"
                If _Scale_Weight Then
                    ' With _Scale_Weight the conceptus weight is taken off, so _SBW and _FBW
                    ' exclude the pregnancy.
                    _SBW = _MeanSBW - CBW
                    _FBW = _MeanFBW - CBW
                Else
                    _SBW = _MeanSBW
                    _FBW = _MeanFBW
                End If
                ' This is not a growth animal therefore _SBW = _MSBW and _FBW = _MFBW
                _MSBW = _MatureSBW
                _MFBW = _MatureFBW
                _FinalSBW = _MatureSBW
                _FinalFBW = _MatureFBW
            Case "Growing/Finishing", "Growing Sheep", "Growing Goat"
                ' Growing animals never subtract conceptus weight, and this flag stays False after
                ' the call.
                _Scale_Weight = False

                ' Setting the _SBW and _FBW:
                If _HowToComputeGain = "Use Inputted ADG" Then
                    _SBW = _MeanSBW
                    _FBW = _MeanFBW
                Else
                    _SBW = (_PeriodInSBW + _PeriodOutSBW) / 2
                    _FBW = (_PeriodInFBW + _PeriodOutFBW) / 2
                End If

                ' _MSBW and _MFBW will always represent the remaining difference between the
                ' _SBW and _FinalSBW.
                _MSBW = _FinalSBW
                _MFBW = _FinalFBW
                ' This is implemented to avoid _MatureSBW/_MatureFBW errors because _MSBW/_MFBW
                ' is initially only defined for heifers
                _MatureSBW = _FinalSBW
                _MatureFBW = _FinalFBW
            Case "Replacement Heifer"
                Select Case _HowToComputeGain
                    Case "Use Target SWG"
                        If _Scale_Weight Then
                            _SBW = MeanSBW - CBW
                            _FBW = MeanFBW - CBW
                        Else
                            _SBW = MeanSBW
                            _FBW = MeanFBW
                        End If
                        _FinalSBW = _MatureSBW
                        _FinalFBW = _MatureFBW
                    Case "Use Inputted ADG"
                        If _Scale_Weight Then
                            _SBW = MeanSBW - CBW
                            _FBW = MeanFBW - CBW
                        Else
                            _SBW = MeanSBW
                            _FBW = MeanFBW
                        End If
                        _FinalSBW = _MatureSBW
                        _FinalFBW = _MatureFBW
                    Case Else
                        If _Scale_Weight Then
                            _SBW = (_PeriodInSBW - CBW + (_PeriodOutSBW - CBW)) / 2
                            _FBW = (_PeriodInFBW - CBW + (_PeriodOutFBW - CBW)) / 2
                        Else
                            _SBW = (_PeriodInSBW + _PeriodOutSBW) / 2
                            _FBW = (_PeriodInFBW + _PeriodOutFBW) / 2
                        End If
                        _FinalSBW = _MatureSBW
                        _FinalFBW = _MatureFBW
                End Select

                ' Defining the _MSBW and _MFBW:
                ' _MSBW and _MFBW will always represent the remaining difference between the
                ' _SBW and _FinalSBW.
                _MSBW = _FinalSBW
                _MFBW = _FinalFBW
        End Select

        ' A 400 kg _SBW gives a metabolic weight of about 89.4.
        _MetabolicBW = _SBW ^ 0.75
        Select Case _AnimalType
            Case "Replacement Heifer", "Growing/Finishing"
                ' 500 kg _SBW gives 445.5 kg EBW here and 425.5 kg for the other types.
                _EBW = 0.891 * _SBW
            Case Else
                _EBW = 0.851 * _SBW                                                 'changed with model update version 3.0, 10/17/2018
        End Select

        ' For feedlot cattle, _SRW is calculated from the final body fat instead of the former
        ' constant of 478 kg, using the relationship between Final Body Fat and SRW:
        '                                   _SRW = 399.89 - 1015.9*(_FinalBodyFat/100) + 4621.1*(_FinalBodyFat/100)^2
        ' For all other animal types _SRW stays at 478 kg.
        If _AnimalType = "Growing/Finishing" Then
            ' A final body fat of 28 gives 399.89 - 284.45 + 362.29, about 477.7 kg.
            _SRW = CSng(399.89 - 1015.9 * (_FinalBodyFat / 100) + 4621.1 * (_FinalBodyFat / 100) ^ 2)
        Else
            _SRW = 478 'kg
        End If

        If _MSBW > 0 Then
            ' Scales weight to the standard reference weight, e.g. _SBW 300, _MSBW 600 and _SRW
            ' 478 give 239; a zero _MSBW leaves _SBW unscaled.
            _EquivSBW = _SBW * (_SRW / _MSBW)
        Else
            _EquivSBW = _SBW
        End If
        ' The 0.891 factor is applied to every animal type here.
        _EquivEBW = 0.891 * _EquivSBW

        ' These initial estimates of target weights were recorded from the NRC publication AFRC (1998).
        ' The estimates are recorded in table 6.1 of AFRC, similar values appear in Figure 4.3 of 2000 NRC
        ' publication. These "/_Target_EBW" estimates represent the target _EBWs of the animal after calving.
        ' Based on the algorithm below, the _MSBW was assumed to be the target_EBW at first calving.
        ' When adjusting for calving, the difference between the _EBWs is 0.95*(CBW)

        For tw = TargetWeights.Breeding To TargetWeights.[End]
            ' As userinput when user chooses to use animal table weight targets (Breed_1_Table_Target_1st_Breeding)
            ' Will be recorded for the Breeding target; if user chooses to input his or her targets, else the ratio
            ' of the Breed_1_Table_Target_1st_Breeding and the ratio of last weight to _First_Calving table targets
            ' will be used to calculate target weights for the Breeding target. otherwise, the Breed_1_Table_Target_1st_Breeding
            ' value will be recorded as the target weight for the TargetWeight.Breeding index
            If _BreedType = "Dairy" Then
                _TargetSBW(tw) = _MSBW * Target_Ratio_Dairy(tw)
                _TargetFBW(tw) = _MFBW * Target_Ratio_Dairy(tw)
            Else
                _TargetSBW(tw) = _MSBW * Target_Ratio_Beef(tw)
                _TargetFBW(tw) = _MFBW * Target_Ratio_Beef(tw)
            End If

            If tw = 0 Then
                ' The breeding step gains from _CBW; every later step gains from the previous
                ' target.
                _TargetSWG(tw) = _TargetSBW(tw) - _CBW
            Else
                _TargetSWG(tw) = _TargetSBW(tw) - _TargetSBW(tw - 1)
            End If

            ' When first calving comes at or before 280 days of age, every target ADG is 0.
            If _AOFC_Days - 280 > 0 Then
                Select Case tw
                    Case TargetWeights.Breeding
                        If Species = "Cattle" Then
                            _TargetADG(tw) = _TargetSWG(tw) / (_AOFC_Days - 280)
                        Else
                            _TargetADG(tw) = _TargetSWG(tw) / (_AOFC_Days - 150)
                        End If
                    Case TargetWeights.FirstCalving
                        ' A "TPT" setting spreads the cattle first-calving gain over 250 days
                        ' instead of 280; other species use 150 either way.
                        If Not _Misc_Settings.Contains("TPT") Then  'old method (default)
                            If Species = "Cattle" Then
                                _TargetADG(tw) = _TargetSWG(tw) / 280
                            Else
                                _TargetADG(tw) = _TargetSWG(tw) / 150 'For horses, the basic assumption is that assuming they start the training at 18 months, it takes 5 months to be properly trained and significant weight gain occurs during that time. The 15 days and 30% used for the cattle do not apply to horses.
                            End If
                        Else 'new method for a ration file that contains a TPT variable
                            If Species = "Cattle" Then
                                _TargetADG(tw) = _TargetSWG(tw) / 250
                            Else
                                _TargetADG(tw) = _TargetSWG(tw) / 150
                            End If
                        End If
                    Case Else
                        ' Later calving targets are gained over one calving interval.
                        _TargetADG(tw) = _TargetSWG(tw) / _CI_Days
                End Select
            Else
                _TargetADG(tw) = 0
            End If
        Next tw

        ' A never-pregnant animal with no lactation aims for the breeding target; otherwise the
        ' lactation count picks the next calving target.
        If _LactNum = 0 And _DaysPreg = 0 Then
            _Target_SBW = _TargetSBW(TargetWeights.Breeding) 'Target SBW at first lactation
        Else
            Select Case _LactNum 'Target_SBW at remaining lactations
                Case 0 : _Target_SBW = _TargetSBW(TargetWeights.FirstCalving)
                Case 1 : _Target_SBW = _TargetSBW(TargetWeights.SecondCalving)
                Case 2 : _Target_SBW = _TargetSBW(TargetWeights.ThirdCalving)
                Case 3 : _Target_SBW = _TargetSBW(TargetWeights.Greater_Than_Third_Calving)
                Case Else
                    _Target_SBW = _TargetSBW(TargetWeights.[End])
            End Select
        End If

        'The _Target_SBW cannot be less than the _SBW.
        If _Target_SBW < _SBW Then _Target_SBW = _SBW

        If _LactNum = 0 And _DaysPreg = 0 Then
            If _DaysAt1stBreeding - _Age_Days > 0 Then
                ' Remaining gain over remaining days, e.g. target 400, current 350 and 100 days
                ' give 0.5 kg/d.
                _Target_SWG = (_Target_SBW - _SBW) / (_DaysAt1stBreeding - _Age_Days)
            Else : _Target_SWG = 0
            End If
        ElseIf _LactNum = 0 Then
            If _AOFC_Days - 30 - _Age_Days > 0 Then
                _Target_SWG = (_Target_SBW - _SBW) / (_AOFC_Days - 30 - _Age_Days)
            Else : _Target_SWG = 0
            End If
        Else
            If (_LactNum * _CI_Days + _AOFC_Days - _Age_Days) > 0 Then
                _Target_SWG = (_Target_SBW - _SBW) / (_LactNum * _CI_Days + _AOFC_Days - _Age_Days)
            Else : _Target_SWG = 0
            End If
        End If

        'Bounding the _Target_SWG to zero
        If _Target_SWG < 0 Then _Target_SWG = 0

        If _LactNum = 0 And _DaysPreg = 0 Then
            _Target_Days = CInt(_DaysAt1stBreeding - _Age_Days)
        ElseIf _LactNum = 0 Then
            _Target_Days = _AOFC_Days - _Age_Days
        Else : _Target_Days = _LactNum * _CI_Days + _AOFC_Days - _Age_Days
        End If

        ' Check to make sure that _Target_Days has a positive value
        If _Target_Days < 1 Then _Target_Days = 1

        ' With no gain left the period is one day.
        If _Target_SWG = 0 Then _Target_Days = 1

        Select Case _AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Dual Purpose"
                ' With "Use Target SWG" the period runs from the current weight to the target
                ' weight over _Target_Days; otherwise it is one day of _ADG.
                If _HowToComputeGain = "Use Target SWG" Then
                    DaysInPeriod = _Target_Days
                    PeriodInSBW = _SBW
                    PeriodOutSBW = _Target_SBW
                    ADG = _Target_SWG
                Else : PeriodInSBW = _SBW
                    PeriodOutSBW = _SBW + _ADG
                    DaysInPeriod = 1
                End If
            Case "Growing/Finishing"
                If _HowToComputeGain = "Use Inputted ADG" Then
                    PeriodInSBW = _SBW
                    PeriodOutSBW = _SBW + _ADG
                    DaysInPeriod = 1
                Else
                    If DaysInPeriod > 0 Then
                        ' ADG follows from the period weights; a zero-day period gives 0.
                        ADG = (PeriodOutSBW - PeriodInSBW) / DaysInPeriod
                    Else : ADG = 0
                    End If
                    MeanSBW = _SBW
                End If
            Case "Replacement Heifer"
                If _HowToComputeGain = "Use Target SWG" Then
                    DaysInPeriod = _Target_Days
                    PeriodInSBW = _SBW
                    PeriodOutSBW = _Target_SBW
                    ADG = _Target_SWG
                ElseIf _HowToComputeGain = "Use Inputted ADG" Then
                    PeriodInSBW = _SBW
                    PeriodOutSBW = _SBW + _ADG
                    DaysInPeriod = 1
                Else
                    If DaysInPeriod > 0 Then
                        ADG = (PeriodOutSBW - PeriodInSBW) / DaysInPeriod
                    Else : ADG = 0
                    End If
                    MeanSBW = _SBW
                End If
        End Select

        ' The average daily gain is assigned to _SWG and the empty body gain is derived from it,
        ' irrespective of the _HowToComputeGain option.
        _SWG = _ADG
        ' 1.0 kg/d _SWG gives 0.956 kg/d EBG.
        _EBG = 0.956 * _SWG
    End Sub

    '*************************************************************************
    Public Sub GeneralCalcs()
        ' Minimum physically effective NDF requirement
        If _AnimalType = "Growing/Finishing" Then
            ' peNDF need is 10% of DM fed for growing cattle, 23% otherwise; 10 kg DM gives 2.3
            ' kg.
            _peNDF_Req = 0.1 * _Ration.TotalDMFed 'in kg
        Else
            _peNDF_Req = 0.23 * _Ration.TotalDMFed 'in kg
        End If

        Select Case _AnimalType
            ' Capacity is 1.05% of _FBW for lactating dairy cows and 0.8% for all others.
            Case "Lactating Dairy Cow" : _peNDF_Capacity = 0.0105 * _FBW
            Case Else : _peNDF_Capacity = 0.008 * _FBW
        End Select
        _peNDF_Balance = _GIT.Total_peNDF_Intake - _peNDF_Req
        ' Intake as a percent of the requirement, e.g. 2.76 kg against 2.3 kg gives 120.
        _per_peNDF_Req = _GIT.Total_peNDF_Intake / _peNDF_Req * 100
    End Sub

#End Region

#End Region

End Class
#End Region

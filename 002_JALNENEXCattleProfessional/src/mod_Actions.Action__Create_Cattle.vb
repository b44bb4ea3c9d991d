' Builds one new animal record and a matching cattle group at a farm location. Starting values
' come from the animal type's input defaults, three breed entries in ProgramSettings and the
' location's current and previous environment values. The animal gets its ration outputs and a
' type template, the group is registered with Farm, and the animal is then stored through FarmDB.
' Open views are told last: the cattle and sheep/goat screens rebuild the location tab, each open
' recipes form is notified, and the farm tree gains the group. Everything runs in that fixed order
' within one function that works only on the global Farm, ProgramSettings, settings and form
' references.
Imports JALNENEX.Cattle_Class_Library
Imports System.Windows.Forms

Partial Module mod_Actions

#Region " Add Cattle and Groups "

    ''' <summary>
    ''' Creates an animal (clsCattle) and a group (Cattle_Group), both named CattleName, at
    ''' LocationName. The function returns "OK" when it succeeds; any other outcome is an exception,
    ''' so callers must catch errors rather than check the return value. AnimalType must be a key of
    ''' ProgramSettings.CattleInputsDefaults and LocationName a key of Farm.Locations, because both
    ''' lookups are used directly.
    ''' </summary>
    Public Function Action__Create_Cattle(ByVal LocationName As String, ByVal CattleName As String, _
                                        ByVal AnimalType As String, _
                                        Optional ByVal Create_Undo_Action As Boolean = True) As String

        ' These defaults supply every starting input for the animal type, such as age, pregnancy,
        ' milk, body condition, weights and breed names. Both the animal and its group read the
        ' same object, so the two start with identical inputs.
        Dim ci_Defaults As clsCattleInputsDefaults = ProgramSettings.CattleInputsDefaults(AnimalType)
        ' Each of the three breed names is looked up on its own. A name with no entry leaves its
        ' variable Nothing until the fallback below.
        Dim breed_1 As clsBreedDefaults = ProgramSettings.BreedDefaults(ci_Defaults.Breed_1)
        Dim breed_2 As clsBreedDefaults = ProgramSettings.BreedDefaults(ci_Defaults.Breed_2)
        Dim breed_3 As clsBreedDefaults = ProgramSettings.BreedDefaults(ci_Defaults.Breed_3)
        ' LocationType is read once and reused in both constructors. Every other location property
        ' is read from Farm.Locations again at each use.
        Dim LocationType As String = Farm.Locations(LocationName).LocationType
        ' A breed whose lookup returned Nothing takes the "Holstein" entry's values. Provided that
        ' entry exists, the breed_N reads in the constructor then do not hit a null. Only the
        ' numeric breed parameters fall back. For example, if Breed_2 has no entry, breed_2.NEm is
        ' the Holstein NEm, but the animal still receives the original ci_Defaults.Breed_2 name.
        If IsNothing(breed_1) Then
            breed_1 = ProgramSettings.BreedDefaults("Holstein")
        End If
        ' Same fallback for the second breed, applied independently of the first and third.
        If IsNothing(breed_2) Then
            breed_2 = ProgramSettings.BreedDefaults("Holstein")
        End If
        ' Same fallback for the third breed. A type can therefore end up with one, two or three
        ' breeds using Holstein parameters.
        If IsNothing(breed_3) Then
            breed_3 = ProgramSettings.BreedDefaults("Holstein")
        End If
        ' Declared outside the Try so it stays in scope below. Because the Catch always throws,
        ' NewCattle is assigned whenever the following code runs.
        Dim NewCattle As clsCattle
#Region "  Create Cattle "
        ' Any failure while building the animal reaches the caller before anything is registered.
        ' No group is added to Farm and nothing is written through FarmDB.
        Try
            ' The arguments are positional, so their order must match clsCattle's parameter list
            ' exactly. The groups are: cattle input defaults, the location's weather and terrain
            ' values, program-wide model and nutrient constants, then the three breeds' parameters
            ' in the same field order each. The default milk production, fat, protein and lactose
            ' fill two sets, one before and one after the "Predicted" argument. Font details come
            ' from My.Settings.ProgramFont.
            NewCattle = New clsCattle(CattleName, LocationName, ci_Defaults.SolutionLevel, LocationType, Farm.FarmType, 1, Farm.Locations(LocationName).DaysInCycle, AnimalType, False, _
                                            ci_Defaults.Age, ci_Defaults.DaysPreg, ci_Defaults.DaysSinceCalving, _
                                             ci_Defaults.CalvingInterval, ci_Defaults.CBW, ci_Defaults.AOFC, _
                                             ci_Defaults.MilkProduction, ci_Defaults.MilkFat, _
                                             ci_Defaults.MilkProtein, ci_Defaults.MilkLactose, "Predicted", _
                                             ci_Defaults.MilkProduction, ci_Defaults.MilkFat, _
                                             ci_Defaults.MilkProtein, ci_Defaults.MilkLactose, _
                                             ci_Defaults.RelativeMilkProduction, _
                                             ci_Defaults.BCS9, ci_Defaults.BCS5, ci_Defaults.Target_BCS9, ci_Defaults.Target_BCS5, ci_Defaults.DaysToReachTargetBCS, _
                                            ci_Defaults.BreedType, ci_Defaults.BreedingSystem, _
                                            ci_Defaults.Breed_1, ci_Defaults.Breed_2, ci_Defaults.Breed_3, _
                                             ci_Defaults.Additive, _
                                             ci_Defaults.HairDepth, ci_Defaults.CoatCondition, ci_Defaults.Panting, _
                                             Farm.Locations(LocationName).Temp, Farm.Locations(LocationName).Prev_Temp, Farm.Locations(LocationName).RH, _
                                             Farm.Locations(LocationName).Prev_RH, Farm.Locations(LocationName).Wind, Farm.Locations(LocationName).Prev_Wind, _
                                             Farm.Locations(LocationName).HrsInSun, Farm.Locations(LocationName).Prev_HrsInSun, _
                                             Farm.Locations(LocationName).StormExposure, _
                                             Farm.Locations(LocationName).MinNightTemp, _
                                             Farm.Locations(LocationName).HrsStanding, Farm.Locations(LocationName).NumPositionChanges, _
                                             Farm.Locations(LocationName).FlatDistance, Farm.Locations(LocationName).SlopedDistance, Farm.Locations(LocationName).MudDepth, Farm.Locations(LocationName).Rainfall, _
                                             0, ci_Defaults.ScaleWeight, ci_Defaults.HowToComputeGain, _
                                             ci_Defaults.MeanSBW, ci_Defaults.MeanFBW, ci_Defaults.MatureSBW, ci_Defaults.MatureFBW, _
                                             #1/1/1994#, #1/1/1994#, ci_Defaults.PeriodInSBW, _
                                             ci_Defaults.PeriodInFBW, ci_Defaults.PeriodOutSBW, _
                                             ci_Defaults.PeriodOutFBW, ci_Defaults.FinalSBW, ci_Defaults.FinalFBW, _
                                             ci_Defaults.DaysInPeriod, ci_Defaults.ADG, ci_Defaults.FinalBodyFat, _
                                             Nothing, False, "", "", 0, 1000, 50, 5, 5, 4, 4, 4, 4, _
                                             My.Settings.ProgramFont.Name, My.Settings.ProgramFont.Size, False, False, ProgramSettings.Use_Fat_Model, ProgramSettings.UseVersion5PeptideModel, _
                                             ProgramSettings.PsgRateEquation, ProgramSettings.Use_Bact_Ash_Adjust, ProgramSettings.Use_Avg_Bact_AA_Comp, ProgramSettings.Use_Pitt_CHO_B3_kd_Adj, ProgramSettings.km_FC, _
                                             ProgramSettings.km_NFC, ProgramSettings.Yld_FC, ProgramSettings.Yld_NFC, ProgramSettings.N_Tissue_Constant, _
                                             ProgramSettings.N_Milk_Constant, ProgramSettings.N_Feed_Constant, ProgramSettings.N_Micro_Constant, ProgramSettings.Protein_B3_kd, ProgramSettings.Feed_ID_Ash, ProgramSettings.Fat_TDN_Constant, ProgramSettings.DE_Constant, _
                                             ProgramSettings.ME_Lact_NonDairy_Constant, ProgramSettings.ME_Lact_Dairy_Constant, ProgramSettings.NE_Lact_Constant, _
                                             ProgramSettings.FC_CP, ProgramSettings.FC_TP, ProgramSettings.FC_CW, ProgramSettings.FC_NA, ProgramSettings.FC_Sugar, ProgramSettings.FC_StarchLike, ProgramSettings.FC_CHO, ProgramSettings.FC_Fat, ProgramSettings.FC_Ash, _
                                             ProgramSettings.FC_ID_TP, ProgramSettings.FC_ID_BNA, ProgramSettings.FC_ID_CW, ProgramSettings.FC_ID_CHO, ProgramSettings.FC_ID_Fat, ProgramSettings.FC_ID_Ash, _
                                             ProgramSettings.NFC_CP, ProgramSettings.NFC_TP, ProgramSettings.NFC_CW, ProgramSettings.NFC_NA, ProgramSettings.NFC_Sugar, ProgramSettings.NFC_StarchLike, ProgramSettings.NFC_CHO, ProgramSettings.NFC_Fat, ProgramSettings.NFC_Ash, _
                                             ProgramSettings.NFC_ID_TP, ProgramSettings.NFC_ID_BNA, ProgramSettings.NFC_ID_CW, ProgramSettings.NFC_ID_CHO, ProgramSettings.NFC_ID_Fat, ProgramSettings.NFC_ID_Ash, _
                                             ProgramSettings.ID_TP, ProgramSettings.ID_BNA, ProgramSettings.ID_CW, ProgramSettings.ID_CHO, ProgramSettings.ID_Fat, ProgramSettings.ID_Ash, _
                                             ProgramSettings.MET_CW, ProgramSettings.LYS_CW, ProgramSettings.ARG_CW, ProgramSettings.THR_CW, ProgramSettings.LEU_CW, _
                                             ProgramSettings.ILE_CW, ProgramSettings.VAL_CW, ProgramSettings.HIS_CW, ProgramSettings.PHE_CW, ProgramSettings.TRP_CW, _
                                             ProgramSettings.MET_NCW, ProgramSettings.LYS_NCW, ProgramSettings.ARG_NCW, ProgramSettings.THR_NCW, ProgramSettings.LEU_NCW, _
                                             ProgramSettings.ILE_NCW, ProgramSettings.VAL_NCW, ProgramSettings.HIS_NCW, ProgramSettings.PHE_NCW, ProgramSettings.TRP_NCW, _
                                             ProgramSettings.MET_Avg, ProgramSettings.LYS_Avg, ProgramSettings.ARG_Avg, ProgramSettings.THR_Avg, ProgramSettings.LEU_Avg, _
                                             ProgramSettings.ILE_Avg, ProgramSettings.VAL_Avg, ProgramSettings.HIS_Avg, ProgramSettings.PHE_Avg, ProgramSettings.TRP_Avg, _
                                             ProgramSettings.AA_Digest_CW, ProgramSettings.AA_Digest_NCW, _
                                             breed_1.NEm, breed_1.BirthWt, _
                                             breed_1.PeakMilk, breed_1.MilkFat, breed_1.MilkProtein, breed_1.Target_1st_Breeding, breed_1.HideThickness, breed_1.z, breed_1.r, _
                                             breed_2.NEm, breed_2.BirthWt, _
                                             breed_2.PeakMilk, breed_2.MilkFat, breed_2.MilkProtein, breed_2.Target_1st_Breeding, breed_2.HideThickness, breed_2.z, breed_2.r, _
                                             breed_3.NEm, breed_3.BirthWt, _
                                             breed_3.PeakMilk, breed_3.MilkFat, breed_3.MilkProtein, breed_3.Target_1st_Breeding, breed_3.HideThickness, breed_3.z, breed_3.r, _
                                             My.Settings.MVA_kp_Switch, _
                                             ProgramSettings.Coeff_Standing, ProgramSettings.Coeff_Position, ProgramSettings.Coeff_Flat, ProgramSettings.Coeff_Slope, _
                                             ProgramSettings.Bell_Preg_NE_to_ME, ProgramSettings.Bell_Preg_NP_to_MP, ProgramSettings.BeefNRC_Preg_NE_to_ME, _
                                             ProgramSettings.BeefNRC_Preg_NP_to_MP, ProgramSettings.Week_of_Peak_Lact, _
                                             ProgramSettings.Beef_Milk_Adj_24mo, ProgramSettings.Beef_Milk_Adj_36mo, _
                                             ProgramSettings.NELact_to_MELact_Beef, ProgramSettings.NPLact_to_MPLact_Dairy, _
                                             ProgramSettings.NPLact_to_MPLact_Beef, ProgramSettings.MET_Tissue, ProgramSettings.LYS_Tissue, _
                                             ProgramSettings.ARG_Tissue, ProgramSettings.THR_Tissue, ProgramSettings.LEU_Tissue, ProgramSettings.ILE_Tissue, _
                                             ProgramSettings.VAL_Tissue, ProgramSettings.HIS_Tissue, ProgramSettings.PHE_Tissue, ProgramSettings.TRP_Tissue, _
                                             ProgramSettings.MET_Milk, ProgramSettings.LYS_Milk, ProgramSettings.ARG_Milk, ProgramSettings.THR_Milk, _
                                             ProgramSettings.LEU_Milk, ProgramSettings.ILE_Milk, ProgramSettings.VAL_Milk, ProgramSettings.HIS_Milk, _
                                             ProgramSettings.PHE_Milk, ProgramSettings.TRP_Milk, _
                                             ProgramSettings.MET_Maint, ProgramSettings.LYS_Maint, ProgramSettings.ARG_Maint, ProgramSettings.THR_Maint, _
                                             ProgramSettings.LEU_Maint, ProgramSettings.ILE_Maint, ProgramSettings.VAL_Maint, ProgramSettings.HIS_Maint, _
                                             ProgramSettings.PHE_Maint, ProgramSettings.TRP_Maint, _
                                             ProgramSettings.MET_Preg, ProgramSettings.LYS_Preg, ProgramSettings.ARG_Preg, ProgramSettings.THR_Preg, _
                                             ProgramSettings.LEU_Preg, ProgramSettings.ILE_Preg, ProgramSettings.VAL_Preg, ProgramSettings.HIS_Preg, _
                                             ProgramSettings.PHE_Preg, ProgramSettings.TRP_Preg, _
                                             ProgramSettings.MET_Lact, ProgramSettings.LYS_Lact, ProgramSettings.ARG_Lact, ProgramSettings.THR_Lact, _
                                             ProgramSettings.LEU_Lact, ProgramSettings.ILE_Lact, ProgramSettings.VAL_Lact, ProgramSettings.HIS_Lact, _
                                             ProgramSettings.PHE_Lact, ProgramSettings.TRP_Lact, _
                                             ProgramSettings.Target_1st_Lact_Beef, ProgramSettings.Target_2nd_Lact_Beef, ProgramSettings.Target_3rd_Lact_Beef, ProgramSettings.Target_gt3rd_Lact_Beef, _
                                             ProgramSettings.Target_1st_Lact_Dairy, ProgramSettings.Target_2nd_Lact_Dairy, ProgramSettings.Target_3rd_Lact_Dairy, ProgramSettings.Target_gt3rd_Lact_Dairy, _
                                             ProgramSettings.Maint_NP_to_MP, _
                                             ProgramSettings.FtCHO_C16_0, ProgramSettings.FtCHO_C16_1, ProgramSettings.FtCHO_C18_0, ProgramSettings.FtCHO_C_Other, _
                                             ProgramSettings.RumenFA_C16_0, ProgramSettings.RumenFA_C16_1, ProgramSettings.RumenFA_C18_0, ProgramSettings.RumenFA_C_Other, _
                                             ProgramSettings.Rumen_FFA_Digest_C12, ProgramSettings.Rumen_FFA_Digest_C14, ProgramSettings.Rumen_FFA_Digest_C16_0, ProgramSettings.Rumen_FFA_Digest_C16_1, _
                                             ProgramSettings.Rumen_FFA_Digest_C18_0, ProgramSettings.Rumen_FFA_Digest_C18_1_Trans, ProgramSettings.Rumen_FFA_Digest_C18_1_Cis, ProgramSettings.Rumen_FFA_Digest_C18_2, _
                                             ProgramSettings.Rumen_FFA_Digest_C18_3, ProgramSettings.Rumen_FFA_Digest_C_Other, _
                                             ProgramSettings.Rumen_kd_Glycerol, ProgramSettings.Rumen_kd_Pigment, ProgramSettings.ID_Glycerol, ProgramSettings.ID_Pigment, _
                                             ProgramSettings.Kb161_A, ProgramSettings.Kb161_B, ProgramSettings.Kb181_Trans_A, ProgramSettings.Kb181_Trans_B, ProgramSettings.Kb181_Cis_A, ProgramSettings.Kb181_Cis_B, ProgramSettings.Kb182_A, ProgramSettings.Kb182_B, _
                                             ProgramSettings.Kb183_A, ProgramSettings.Kb183_B, Nothing, -1, Nothing, Nothing, _
                                             My.Settings.Pred_DMI_Growing_Animal_Bias_Adjustment, 0, 0, 0, 0, 0, 0, Nothing, Misc_Cattle_Settings, My.Settings.Always_Use_Dairy_Min_Req_and_Supply)
        Catch ex As System.Exception
            ' The failure is rethrown as ApplicationException with the original message text, so
            ' upstream handlers see that type regardless of what the constructor threw.
            Throw New ApplicationException(ex.Message)
        End Try
#End Region

        ' The user's saved ration output selection is tried first.
        Try
            NewCattle.Set_Ration_Outputs(User_Default_ROs)
        Catch ex As Exception
            ' If applying the user selection throws, the built-in set from
            ' Create_Default_Ration_Outputs is used, so a bad saved setting does not stop
            ' creation. If this fallback also throws, the exception propagates after the animal
            ' exists but before any group is added.
            NewCattle.Set_Ration_Outputs(Create_Default_Ration_Outputs)
        End Try
        ' Runs after the user or default outputs are set, so the animal-type template acts on
        ' whichever set was chosen above.
        Apply_Ration_Output_Template(NewCattle, Get_Default_Ration_Outputs_Template(AnimalType), True)

        ' The group repeats the animal's input defaults and location values so the two start
        ' consistent. Two extra arguments, an empty string and 0, follow LocationName. Where the
        ' animal gets Nothing, the group gets "None". Instead of My.Settings.ProgramFont it gets a
        ' fixed font name with size 78 / 10 = 7.8, since VB's / always yields a Double. Its list
        ' is much shorter: it ends in zeros and Nothing and carries no ProgramSettings nutrient
        ' constants or breed parameters.
        Dim newGroup As New Cattle_Group(CattleName, LocationName, "", 0, ci_Defaults.SolutionLevel, LocationType, Farm.FarmType, 1, Farm.Locations(LocationName).DaysInCycle, AnimalType, False, _
                                            ci_Defaults.Age, ci_Defaults.DaysPreg, ci_Defaults.DaysSinceCalving, _
                                             ci_Defaults.CalvingInterval, ci_Defaults.CBW, ci_Defaults.AOFC, _
                                             ci_Defaults.MilkProduction, ci_Defaults.MilkFat, _
                                             ci_Defaults.MilkProtein, ci_Defaults.MilkLactose, "Predicted", _
                                             ci_Defaults.MilkProduction, ci_Defaults.MilkFat, _
                                             ci_Defaults.MilkProtein, ci_Defaults.MilkLactose, _
                                             ci_Defaults.RelativeMilkProduction, _
                                             ci_Defaults.BCS9, ci_Defaults.BCS5, ci_Defaults.Target_BCS9, ci_Defaults.Target_BCS5, ci_Defaults.DaysToReachTargetBCS, _
                                            ci_Defaults.BreedType, ci_Defaults.BreedingSystem, _
                                            ci_Defaults.Breed_1, ci_Defaults.Breed_2, ci_Defaults.Breed_3, ci_Defaults.Additive, _
                                             ci_Defaults.HairDepth, ci_Defaults.CoatCondition, ci_Defaults.Panting, _
                                             Farm.Locations(LocationName).Temp, Farm.Locations(LocationName).Prev_Temp, Farm.Locations(LocationName).RH, _
                                             Farm.Locations(LocationName).Prev_RH, Farm.Locations(LocationName).Wind, Farm.Locations(LocationName).Prev_Wind, _
                                             Farm.Locations(LocationName).HrsInSun, Farm.Locations(LocationName).Prev_HrsInSun, _
                                             Farm.Locations(LocationName).StormExposure, Farm.Locations(LocationName).MinNightTemp, _
                                             Farm.Locations(LocationName).HrsStanding, Farm.Locations(LocationName).NumPositionChanges, _
                                             Farm.Locations(LocationName).FlatDistance, Farm.Locations(LocationName).SlopedDistance, _
                                             Farm.Locations(LocationName).MudDepth, Farm.Locations(LocationName).Rainfall, 0, ci_Defaults.ScaleWeight, _
                                             ci_Defaults.HowToComputeGain, _
                                             ci_Defaults.MeanSBW, ci_Defaults.MeanFBW, ci_Defaults.MatureSBW, _
                                             ci_Defaults.MatureFBW, #1/1/1994#, #1/1/1994#, ci_Defaults.PeriodInSBW, _
                                             ci_Defaults.PeriodInFBW, ci_Defaults.PeriodOutSBW, _
                                             ci_Defaults.PeriodOutFBW, ci_Defaults.FinalSBW, ci_Defaults.FinalFBW, _
                                             ci_Defaults.DaysInPeriod, ci_Defaults.ADG, ci_Defaults.FinalBodyFat, "None", False, _
                                             "", "", 0, 1000, 50, 5, 5, 4, 4, 4, 4, "Microsoft Sans Serif", 78 / 10, False, _
                                             False, 0, 0, 0, 0, 0, 0, Nothing)
        ' The group is registered under the location before the database steps. If a later step
        ' fails, the group remains in Farm.
        Farm.Add_Cattle_Group(LocationName, newGroup)
        ' The ordered list is read after Add_Cattle_Group has run. Its Count goes to
        ' FarmDB_Add_Cattle as the second argument; for example, with four groups listed, 4 is
        ' passed.
        Dim GroupList As List(Of Cattle_Group) = FarmDB_Get_Ordered_Cattle_List("", "NONE")
        ' The animal is written only after its group is registered in Farm, and the screens are
        ' refreshed only after this write.
        FarmDB_Add_Cattle(NewCattle, GroupList.Count)


        ' The cattle screen may be Nothing when it isn't open. When it is open, it rebuilds this
        ' location's tab with True passed, so the new group appears.
        If Not IsNothing(Cattle_Screen) Then Cattle_Screen.Re_Set_Up_Location_Tab(LocationName, True)
        ' The sheep/goat screen is checked and refreshed the same way, independently of the cattle
        ' screen. Both can be refreshed in one call.
        If Not IsNothing(SheepGoats_Screen) Then SheepGoats_Screen.Re_Set_Up_Location_Tab(LocationName, True)
        ' Every open form is scanned, not just the first match. Other form types are skipped.
        For Each frm As Form In System.Windows.Forms.Application.OpenForms
            ' The TypeOf test guards the CType below, so the cast cannot fail for non-recipe
            ' forms.
            If TypeOf frm Is frmRecipes Then
                ' Each recipes form receives the location and name, matching the keys used to
                ' create the animal and group.
                CType(frm, frmRecipes).Cattle_Added(LocationName, CattleName)
            End If
        Next

        ' FarmTree may not exist. When it does, it gets the same group instance that was already
        ' added to Farm, not a copy built here.
        If Not IsNothing(FarmTree) Then
            FarmTree.Add_Group(newGroup)
        End If
        ' This is the only Return statement, so a normal exit always yields "OK".
        Return "OK"
    End Function


#End Region

End Module

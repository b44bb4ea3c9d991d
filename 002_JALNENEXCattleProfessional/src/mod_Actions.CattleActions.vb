' Adds, edits, renames, copies, deletes and cuts cattle groups, handling each as one user action.
' Every action first changes the in-memory Farm object, then the farm database, and then notifies
' whichever UI is open: Cattle_Screen and/or SheepGoats_Screen, each open frmRecipes form, and
' FarmTree. The screen and tree objects are each checked for Nothing before use, so an action runs
' the same whether or not they are shown. Failures in the Farm-building steps surface as
' ApplicationException carrying only the original message. When an action completes it returns
' "OK", and Action__Edit_Cattle returns "Invalid input" for missing arguments.
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Actions

  ''' <summary>
  ''' Builds a full clsCattle (NC) from the group's inputs, the location's weather and terrain, the
  ''' animal type's defaults, three breed default sets and the ProgramSettings model constants. NC
  ''' is written to the database, while the Cattle_Group C itself is what goes into Farm and
  ''' FarmTree.
  ''' </summary>
  Public Function Action__Add_Cattle(ByVal C As Cattle_Group, Optional ByVal Create_Undo_Action As Boolean = True) As String

    ' Add the cattle to the Farm Object.
    Dim UC_Loc As String = C.Location
    Dim UC_Name As String = C.Name
    Dim UC_AT As String = C.AnimalType
    ' Defaults are keyed by animal type; they supply the three breed names below plus
    ' RelativeMilkProduction and ScaleWeight for the constructor.
    Dim AT_Defaults As clsCattleInputsDefaults = ProgramSettings.CattleInputsDefaults(UC_AT)
    ' Each breed name from the animal-type defaults is looked up in ProgramSettings; an unknown
    ' name yields Nothing, which is handled just below.
    Dim Breed_Defaults_1 As clsBreedDefaults = ProgramSettings(AT_Defaults.Breed_1)
    Dim Breed_Defaults_2 As clsBreedDefaults = ProgramSettings(AT_Defaults.Breed_2)
    Dim Breed_Defaults_3 As clsBreedDefaults = ProgramSettings(AT_Defaults.Breed_3)
    ' Farm.Locations(UC_Loc) must already exist; the same location entry is read again for every
    ' environment argument in the constructor.
    Dim LT As String = Farm.Locations(UC_Loc).LocationType

    ' Set defaults if a breed is not defined in ProgramSettings
    If IsNothing(Breed_Defaults_1) Then Breed_Defaults_1 = ProgramSettings("Holstein")
    If IsNothing(Breed_Defaults_2) Then Breed_Defaults_2 = ProgramSettings("Holstein")
    If IsNothing(Breed_Defaults_3) Then Breed_Defaults_3 = ProgramSettings("Holstein")

    ' Declared outside the Try so NC is still in scope for the ration-output and database steps
    ' after it.
    Dim NC As clsCattle
    Try
      With C
        ' Argument order must match the clsCattle constructor exactly. Location values are passed
        ' as current and previous pairs (Temp/Prev_Temp, RH/Prev_RH, Wind/Prev_Wind,
        ' HrsInSun/Prev_HrsInSun), and the water source is resolved to its latest sample through
        ' Farm.
        NC = New clsCattle(UC_Name, UC_Loc, .SolutionLevel, LT, Farm.FarmType, 1, Farm.Locations(UC_Loc).DaysInCycle, UC_AT, _
                           .Meat_Breed, .Age, .DaysPreg, .DaysSinceCalving, .CalvingInterval, .CBW, .AOFC, .MilkProduction, .MilkFat, .MilkProtein, .MilkLactose, .IOFC_Calculation, _
                           .Actual_MilkProduction, .Actual_MilkFat, .Actual_MilkProtein, .Actual_MilkLactose, AT_Defaults.RelativeMilkProduction, .BCS9, .BCS5, .Target_BCS9, .Target_BCS5, .DaysToReachTargetBCS, _
                           .BreedType, .BreedingSystem, .Breed_1, .Breed_2, .Breed_3, .Additive, .HairDepth, .CoatCondition, .Panting, Farm.Locations(UC_Loc).Temp, _
                           Farm.Locations(UC_Loc).Prev_Temp, Farm.Locations(UC_Loc).RH, Farm.Locations(UC_Loc).Prev_RH, Farm.Locations(UC_Loc).Wind, _
                           Farm.Locations(UC_Loc).Prev_Wind, Farm.Locations(UC_Loc).HrsInSun, Farm.Locations(UC_Loc).Prev_HrsInSun, Farm.Locations(UC_Loc).StormExposure, _
                           Farm.Locations(UC_Loc).MinNightTemp, Farm.Locations(UC_Loc).HrsStanding, Farm.Locations(UC_Loc).NumPositionChanges, _
                           Farm.Locations(UC_Loc).FlatDistance, Farm.Locations(UC_Loc).SlopedDistance, Farm.Locations(UC_Loc).MudDepth, Farm.Locations(UC_Loc).Rainfall, _
                           .CleanWool, AT_Defaults.ScaleWeight, .HowToComputeGain, _
                           .MeanSBW, .MeanFBW, .MatureSBW, .MatureFBW, #1/1/2000#, #1/1/2000#, .PeriodInSBW, .PeriodInFBW, .PeriodOutSBW, .PeriodOutFBW, .FinalSBW, .FinalFBW, .DaysInPeriod, .ADG, .FinalBodyFat, _
                           Farm.Get_WaterSource_Latest_Sample(.WaterSource), .Use_WaterSource, .FeedingSheetNotes, .Notes, .FeedingSheet_By, .FeedingSheet_Amount, .FeedingSheet_perIntake, .FeedingSheet_Increment, .FeedingSheet_NumIncrements, .FeedingSheet_ForageRounding, .FeedingSheet_ConcentrateRounding, .FeedingSheet_MineralRounding, .FeedingSheet_CompositeRounding, .FeedingSheet_Font_Name, .FeedingSheet_Font_Size, .FeedSheetNotes_IncludeInReport, .Print_Feeding_Sheet_In_Spanish, _
                           ProgramSettings.Use_Fat_Model, ProgramSettings.UseVersion5PeptideModel, ProgramSettings.PsgRateEquation, ProgramSettings.Use_Bact_Ash_Adjust, ProgramSettings.Use_Avg_Bact_AA_Comp, ProgramSettings.Use_Pitt_CHO_B3_kd_Adj, _
                           ProgramSettings.km_FC, ProgramSettings.km_NFC, ProgramSettings.Yld_FC, ProgramSettings.Yld_NFC, _
                           ProgramSettings.N_Tissue_Constant, ProgramSettings.N_Milk_Constant, ProgramSettings.N_Feed_Constant, ProgramSettings.N_Micro_Constant, _
                           ProgramSettings.Protein_B3_kd, ProgramSettings.Feed_ID_Ash, ProgramSettings.Fat_TDN_Constant, ProgramSettings.DE_Constant, ProgramSettings.ME_Lact_NonDairy_Constant, ProgramSettings.ME_Lact_Dairy_Constant, ProgramSettings.NE_Lact_Constant, _
                           ProgramSettings.FC_CP, ProgramSettings.FC_TP, ProgramSettings.FC_CW, ProgramSettings.FC_NA, ProgramSettings.FC_Sugar, ProgramSettings.FC_StarchLike, ProgramSettings.FC_CHO, ProgramSettings.FC_Fat, ProgramSettings.FC_Ash, _
                           ProgramSettings.FC_ID_TP, ProgramSettings.FC_ID_BNA, ProgramSettings.FC_ID_CW, ProgramSettings.FC_ID_CHO, ProgramSettings.FC_ID_Fat, ProgramSettings.FC_ID_Ash, _
                           ProgramSettings.NFC_CP, ProgramSettings.NFC_TP, ProgramSettings.NFC_CW, ProgramSettings.NFC_NA, ProgramSettings.NFC_Sugar, ProgramSettings.NFC_StarchLike, ProgramSettings.NFC_CHO, ProgramSettings.NFC_Fat, ProgramSettings.NFC_Ash, _
                           ProgramSettings.NFC_ID_TP, ProgramSettings.NFC_ID_BNA, ProgramSettings.NFC_ID_CW, ProgramSettings.NFC_ID_CHO, ProgramSettings.NFC_ID_Fat, ProgramSettings.NFC_ID_Ash, _
                           ProgramSettings.ID_TP, ProgramSettings.ID_BNA, ProgramSettings.ID_CW, ProgramSettings.ID_CHO, ProgramSettings.ID_Fat, ProgramSettings.ID_Ash, _
                           ProgramSettings.MET_CW, ProgramSettings.LYS_CW, ProgramSettings.ARG_CW, ProgramSettings.THR_CW, ProgramSettings.LEU_CW, ProgramSettings.ILE_CW, ProgramSettings.VAL_CW, ProgramSettings.HIS_CW, ProgramSettings.PHE_CW, ProgramSettings.TRP_CW, _
                           ProgramSettings.MET_NCW, ProgramSettings.LYS_NCW, ProgramSettings.ARG_NCW, ProgramSettings.THR_NCW, ProgramSettings.LEU_NCW, ProgramSettings.ILE_NCW, ProgramSettings.VAL_NCW, ProgramSettings.HIS_NCW, ProgramSettings.PHE_NCW, ProgramSettings.TRP_NCW, _
                           ProgramSettings.MET_Avg, ProgramSettings.LYS_Avg, ProgramSettings.ARG_Avg, ProgramSettings.THR_Avg, ProgramSettings.LEU_Avg, ProgramSettings.ILE_Avg, ProgramSettings.VAL_Avg, ProgramSettings.HIS_Avg, ProgramSettings.PHE_Avg, ProgramSettings.TRP_Avg, _
                           ProgramSettings.AA_Digest_CW, ProgramSettings.AA_Digest_NCW, Breed_Defaults_1.NEm, Breed_Defaults_1.BirthWt, Breed_Defaults_1.PeakMilk, Breed_Defaults_1.MilkFat, Breed_Defaults_1.MilkProtein, Breed_Defaults_1.Target_1st_Breeding, Breed_Defaults_1.HideThickness, Breed_Defaults_1.z, Breed_Defaults_1.r, _
                           Breed_Defaults_2.NEm, Breed_Defaults_2.BirthWt, Breed_Defaults_2.PeakMilk, Breed_Defaults_2.MilkFat, Breed_Defaults_2.MilkProtein, Breed_Defaults_2.Target_1st_Breeding, Breed_Defaults_2.HideThickness, Breed_Defaults_2.z, Breed_Defaults_2.r, _
                           Breed_Defaults_3.NEm, Breed_Defaults_3.BirthWt, Breed_Defaults_3.PeakMilk, Breed_Defaults_3.MilkFat, Breed_Defaults_3.MilkProtein, Breed_Defaults_3.Target_1st_Breeding, Breed_Defaults_3.HideThickness, Breed_Defaults_3.z, Breed_Defaults_3.r, _
                           CSng(My.Settings.MVA_kp_Switch), _
                           ProgramSettings.Coeff_Standing, ProgramSettings.Coeff_Position, ProgramSettings.Coeff_Flat, ProgramSettings.Coeff_Slope, _
                           ProgramSettings.Bell_Preg_NE_to_ME, ProgramSettings.Bell_Preg_NP_to_MP, ProgramSettings.BeefNRC_Preg_NE_to_ME, ProgramSettings.BeefNRC_Preg_NP_to_MP, _
                           ProgramSettings.Week_of_Peak_Lact, ProgramSettings.Beef_Milk_Adj_24mo, ProgramSettings.Beef_Milk_Adj_36mo, ProgramSettings.NELact_to_MELact_Beef, ProgramSettings.NPLact_to_MPLact_Dairy, ProgramSettings.NPLact_to_MPLact_Beef, _
                           ProgramSettings.MET_Tissue, ProgramSettings.LYS_Tissue, ProgramSettings.ARG_Tissue, ProgramSettings.THR_Tissue, ProgramSettings.LEU_Tissue, ProgramSettings.ILE_Tissue, ProgramSettings.VAL_Tissue, ProgramSettings.HIS_Tissue, ProgramSettings.PHE_Tissue, ProgramSettings.TRP_Tissue, _
                           ProgramSettings.MET_Milk, ProgramSettings.LYS_Milk, ProgramSettings.ARG_Milk, ProgramSettings.THR_Milk, ProgramSettings.LEU_Milk, ProgramSettings.ILE_Milk, ProgramSettings.VAL_Milk, ProgramSettings.HIS_Milk, ProgramSettings.PHE_Milk, ProgramSettings.TRP_Milk, _
                           ProgramSettings.MET_Maint, ProgramSettings.LYS_Maint, ProgramSettings.ARG_Maint, ProgramSettings.THR_Maint, ProgramSettings.LEU_Maint, ProgramSettings.ILE_Maint, ProgramSettings.VAL_Maint, ProgramSettings.HIS_Maint, ProgramSettings.PHE_Maint, ProgramSettings.TRP_Maint, _
                           ProgramSettings.MET_Preg, ProgramSettings.LYS_Preg, ProgramSettings.ARG_Preg, ProgramSettings.THR_Preg, ProgramSettings.LEU_Preg, ProgramSettings.ILE_Preg, ProgramSettings.VAL_Preg, ProgramSettings.HIS_Preg, ProgramSettings.PHE_Preg, ProgramSettings.TRP_Preg, _
                           ProgramSettings.MET_Lact, ProgramSettings.LYS_Lact, ProgramSettings.ARG_Lact, ProgramSettings.THR_Lact, ProgramSettings.LEU_Lact, ProgramSettings.ILE_Lact, ProgramSettings.VAL_Lact, ProgramSettings.HIS_Lact, ProgramSettings.PHE_Lact, ProgramSettings.TRP_Lact, _
                           ProgramSettings.Target_1st_Lact_Beef, ProgramSettings.Target_2nd_Lact_Beef, ProgramSettings.Target_3rd_Lact_Beef, ProgramSettings.Target_gt3rd_Lact_Beef, ProgramSettings.Target_1st_Lact_Dairy, ProgramSettings.Target_2nd_Lact_Dairy, ProgramSettings.Target_3rd_Lact_Dairy, ProgramSettings.Target_gt3rd_Lact_Dairy, ProgramSettings.Maint_NP_to_MP, _
                           ProgramSettings.FtCHO_C16_0, ProgramSettings.FtCHO_C16_1, ProgramSettings.FtCHO_C18_0, ProgramSettings.FtCHO_C_Other, _
                           ProgramSettings.RumenFA_C16_0, ProgramSettings.RumenFA_C16_1, ProgramSettings.RumenFA_C18_0, ProgramSettings.RumenFA_C_Other, _
                           ProgramSettings.Rumen_FFA_Digest_C12, ProgramSettings.Rumen_FFA_Digest_C14, ProgramSettings.Rumen_FFA_Digest_C16_0, ProgramSettings.Rumen_FFA_Digest_C16_1, _
                           ProgramSettings.Rumen_FFA_Digest_C18_0, ProgramSettings.Rumen_FFA_Digest_C18_1_Trans, ProgramSettings.Rumen_FFA_Digest_C18_1_Cis, ProgramSettings.Rumen_FFA_Digest_C18_2, ProgramSettings.Rumen_FFA_Digest_C18_3, ProgramSettings.Rumen_FFA_Digest_C_Other, _
                           ProgramSettings.Rumen_kd_Glycerol, ProgramSettings.Rumen_kd_Pigment, ProgramSettings.ID_Glycerol, ProgramSettings.ID_Pigment, _
                           ProgramSettings.Kb161_A, ProgramSettings.Kb161_B, ProgramSettings.Kb181_Trans_A, ProgramSettings.Kb181_Trans_B, ProgramSettings.Kb181_Cis_A, ProgramSettings.Kb181_Cis_B, _
                           ProgramSettings.Kb182_A, ProgramSettings.Kb182_B, ProgramSettings.Kb183_A, ProgramSettings.Kb183_B, _
                           Nothing, -1, _
                           Nothing, Nothing, My.Settings.Pred_DMI_Growing_Animal_Bias_Adjustment, _
                           .MET_Desired_perMP, .MET_Desired_g, .MET_Desired_g_per_Mcal, .LYS_Desired_perMP, .LYS_Desired_g, .LYS_Desired_g_per_Mcal, _
                           .AA_Supp_Fds, Misc_Cattle_Settings, My.Settings.Always_Use_Dairy_Min_Req_and_Supply)
      End With
    Catch ex As Exception
      ' Only the message is kept; the original exception type and stack trace are lost. Because
      ' this happens before Farm.Add_Cattle_Group, a failed build leaves Farm, database and
      ' screens unchanged.
      Throw New ApplicationException(ex.Message)
    End Try
    Try
      ' If applying the user's ration outputs throws, the generated defaults are used instead. The
      ' fallback call is not itself guarded, so an error there propagates.
      NC.Set_Ration_Outputs(User_Default_ROs)
    Catch ex As Exception
      NC.Set_Ration_Outputs(mod_RationOuputFunctions.Create_Default_Ration_Outputs())
    End Try

    ' Farm is updated before the database write, and the database receives NC rather than C.
    Farm.Add_Cattle_Group(UC_Loc, C)
    ' The new database index is one less than the count of the ordered list, e.g. a list of 5
    ' groups gives index 4.
    Dim cl As List(Of Cattle_Group) = FarmDB_Get_Ordered_Cattle_List("", "NONE")
    FarmDB_Add_Cattle(NC, cl.Count - 1)

    ' Update Cattle_Screen
    If Not Cattle_Screen Is Nothing Then Cattle_Screen.Re_Set_Up_Location_Tab(UC_Loc, True)


    ' update any recipes screens which are open
    For Each Screen As Form In System.Windows.Forms.Application.OpenForms
      ' Each open recipes form is told the location and name of the added group.
      If TypeOf (Screen) Is frmRecipes Then CType(Screen, frmRecipes).Cattle_Added(UC_Loc, UC_Name)
    Next

    ' Update FarmTree
    If Not IsNothing(FarmTree) Then FarmTree.Add_Group(C)


    ' Reached only when no step threw; errors propagate instead of producing a different return
    ' value.
    Return "OK"

  End Function
  ''' <summary>
  ''' Overload for an existing clsCattle. A working object, TEMPCattle, is built from C, given
  ''' ration outputs and stored in the database, while C is added to Farm. It also routes the screen
  ''' refresh by species, so sheep and goats reach SheepGoats_Screen.
  ''' </summary>
  Public Function Action__Add_Cattle(ByVal C As clsCattle, Optional ByVal Create_Undo_Action As Boolean = True) As String

    ' Add the cattle to the Farm Object.

    Dim UC_Loc As String = C.Location
    Dim UC_Name As String = C.Name
    Dim UC_AT As String = C.AnimalType
    ' TEMPCattle is the only object that receives ration outputs here; C is passed to Farm as
    ' received.
    Dim TEMPCattle As clsCattle = New clsCattle(C, "N/A", True)
    Try
      ' Same fallback as the other overload: default ration outputs are used if the user defaults
      ' cannot be applied.
      TEMPCattle.Set_Ration_Outputs(User_Default_ROs)
    Catch ex As Exception
      TEMPCattle.Set_Ration_Outputs(mod_RationOuputFunctions.Create_Default_Ration_Outputs())
    End Try

    Farm.Add_Cattle_Group(UC_Loc, C)
    Dim cl As List(Of Cattle_Group) = FarmDB_Get_Ordered_Cattle_List("", "NONE")
    ' Unlike the Cattle_Group overload, the index comes from the highest stored index plus one,
    ' e.g. a highest index of 7 stores the new group at 8.
    Dim i As Integer = FarmDB_Get_Highest_Cattle_Index()
    FarmDB_Add_Cattle(TEMPCattle, i + 1)

    ' Update Cattle_Screen
    If Not Cattle_Screen Is Nothing Then
      ' Species is compared to the exact string "Cattle"; any other value is treated as sheep or
      ' goats and handled by the next block instead.
      If TEMPCattle.Species = "Cattle" Then Cattle_Screen.Re_Set_Up_Location_Tab(UC_Loc, True)
    End If

    ' Update SheepGoats_Screen
    If Not SheepGoats_Screen Is Nothing Then
      If TEMPCattle.Species <> "Cattle" Then SheepGoats_Screen.Re_Set_Up_Location_Tab(UC_Loc, True)
    End If

    ' update any recipes screens which are open
    For Each Screen As Form In System.Windows.Forms.Application.OpenForms
      If TypeOf (Screen) Is frmRecipes Then CType(Screen, frmRecipes).Cattle_Added(UC_Loc, UC_Name)
    Next

    ' Update FarmTree
    If Not IsNothing(FarmTree) Then FarmTree.Add_Group(Farm.Locations(C.Location).Cattle(C.Name))

    Return "OK"

  End Function

  ''' <summary>
  ''' Validates the arguments, applies one edit to Farm, persists it, and reapplies the default
  ''' ration-output template when the animal type changes. It then refreshes the screens that did
  ''' not originate the edit, every matching recipes form and the tree.
  ''' </summary>
  Public Function Action__Edit_Cattle(ByVal LocationName As String, ByVal CattleName As String, _
      ByVal Variable As String, ByVal orgValue As Object, ByVal newValue As Object, _
      Optional ByVal Caller As Action_Caller = Action_Caller.Cattle_Screen, _
      Optional ByVal Create_Undo_Action As Boolean = True) As String

    ' Edit some variable in the specified cattle
    '    Variable = the variable being edited. Refers to the location and field name on the cattleInput screen.
    '    newValue = the new value for the variable

    If IsNothing(LocationName) OrElse IsNothing(CattleName) OrElse IsNothing(Variable) OrElse IsNothing(newValue) Then Return "Invalid input"
    ' The Nothing checks run first, so these comparisons only see actual strings; newValue may be
    ' an empty string because only its Nothing case is rejected.
    If LocationName = "" OrElse CattleName = "" OrElse Variable = "" Then Return "Invalid input"
    ' Captured before the edit, so its Species decides the screen refresh later; for a Location
    ' move the group is still found under the old location.
    Dim temp_C As Cattle_Group = Farm.Locations(LocationName).Get_Group(CattleName)

    ' Stays Nothing unless the animal type changes and the template loads, which gates both
    ' template applications below.
    Dim NewTemplate As clsRationOutputTemplate = Nothing
    ' Edit the cattle
    If Variable = "Animal Type" Then
      ' An animal-type change replaces several values at once with that type's defaults, not just
      ' the animal type field.
      Farm.Edit_Cattle_Group_Multiple_Values(LocationName, CattleName, Get_AT_CattleDefaults(LocationName, CattleName, CType(newValue, String)))
      Try
        ' A failure to load the template is swallowed: the animal type change still stands but no
        ' template is applied anywhere.
        NewTemplate = New clsRationOutputTemplate(mod_RationOuputFunctions.Get_Default_Ration_Outputs_Template(CStr(newValue)))
      Catch ex As Exception
        NewTemplate = Nothing
      End Try
    Else
      If Variable = "Location" Then
        ' newValue is the destination location name; it is reused for the database update and
        ' screen refresh below.
        Farm.Move_Cattle_Group(LocationName, CattleName, CStr(newValue))
      Else
        Try
          Farm.Edit_Cattle_Group(LocationName, CattleName, Variable, newValue)
        Catch ex As Exception
          ' A failed Farm edit stops the action here, before the database, screens or tree are
          ' touched.
          Throw New ApplicationException(ex.Message)
        End Try
      End If
    End If

    ' Update database
    If Variable <> "Location" Then
      ' For every other variable the whole group is written under its old location name; a move
      ' instead writes the single Location field and then the destination location's data.
      FarmDB_Edit_Cattle(LocationName, CattleName)
    Else
      FarmDB_Edit_Cattle_SingleInput(CattleName, LocationName, "Location", CStr(newValue))
      FarmDB_Update_Cattle_Location_Data(CattleName, Farm.Locations(CStr(newValue)))
    End If

    ' If Animal Type was changed apply the default Ration Output template to the cattle.
    If Variable = "Animal Type" AndAlso Not IsNothing(NewTemplate) Then
      ' Reloaded from the database so the template is applied to the values just saved, then only
      ' its RecipeOutputs are written back.
      Dim C As clsCattle = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)
      mod_RationOuputFunctions.Apply_Ration_Output_Template(C, NewTemplate, True)
      FarmDB_Set_Ration_Outputs(LocationName, CattleName, C.RecipeOutputs)
    End If

    ' Update screens

    ' update cattle screen
    If Caller <> Action_Caller.Cattle_Screen Then
      If temp_C.Species = "Cattle" Then
        If Not Cattle_Screen Is Nothing Then
          If Variable <> "TotalDMFed" Then
            If Variable <> "Location" Then
              Cattle_Screen.Re_Set_Up_Cattle(LocationName, CattleName, "", "")
            Else
              Cattle_Screen.Re_Set_Up_Cattle(LocationName, CattleName, "", CStr(newValue))
            End If
          End If
        End If
      Else
        If Not SheepGoats_Screen Is Nothing Then
          If Variable <> "TotalDMFed" Then
            If Variable <> "Location" Then
              SheepGoats_Screen.Re_Set_Up_Group(LocationName, CattleName, "", "")
            Else
              SheepGoats_Screen.Re_Set_Up_Group(LocationName, CattleName, "", CStr(newValue))
            End If
          End If
        End If
      End If
    End If

    ' update Recipes workingC and screen (if applicable)
    For Each Screen As Form In System.Windows.Forms.Application.OpenForms
      If TypeOf (Screen) Is frmRecipes Then
        Dim rs As frmRecipes = CType(Screen, frmRecipes)
        ' Only forms whose working group matches the old location and name are updated; the
        ' template is applied to that working copy too so it agrees with the database.
        If Not IsNothing(rs.workingC) AndAlso rs.workingC.Cattle_Match(LocationName, CattleName) Then
          ' If Animal Type was changed apply the default Ration Output template to the cattle.
          If Variable = "Animal Type" AndAlso Not IsNothing(NewTemplate) Then
            Apply_Ration_Output_Template(rs.workingC, NewTemplate, True)
          End If
          rs.Cattle_Edited(LocationName, CattleName, Variable, newValue)
        End If
      End If
    Next

    ' Update FarmTree
    If Not IsNothing(FarmTree) Then FarmTree.Farm_Object_Edited(LocationName, CattleName, "")


    ' Invalid arguments return earlier with "Invalid input"; failed Farm edits throw instead.
    Return "OK"
  End Function

  ''' <summary>
  ''' Renames within one location in the order Farm, database, screens, recipes forms, tree. Both
  ''' species screens are told, whichever one holds the group.
  ''' </summary>
  Public Function Action__Rename_Cattle(ByVal LocationName As String, ByVal curName As String, ByVal newName As String, Optional ByVal Create_Undo_Action As Boolean = True) As String

    ' Update Farm Object
    Farm.Rename_Cattle_Group(LocationName, curName, newName)

    ' Update Database
    FarmDB_Rename_Location_Cattle_Name(LocationName, LocationName, curName, newName)

    ' Update screens
    If Not Cattle_Screen Is Nothing Then Cattle_Screen.Re_Set_Up_Cattle(LocationName, curName, newName, "")
    ' Each screen is called with the current and new names so it can find the old entry and
    ' relabel it.
    If Not SheepGoats_Screen Is Nothing Then SheepGoats_Screen.Re_Set_Up_Group(LocationName, curName, newName, "")

    ' update any recipes screens which are open
    For Each Screen As Form In System.Windows.Forms.Application.OpenForms
      ' Open recipes forms receive the old and new name to update any reference to the group.
      If TypeOf (Screen) Is frmRecipes Then CType(Screen, frmRecipes).Cattle_Renamed(LocationName, curName, newName)
    Next

    ' Update FarmTree
    If Not IsNothing(FarmTree) Then FarmTree.Rename_Group(LocationName, curName, newName)

    Return "OK"
  End Function

  ''' <summary>
  ''' Copies a group, possibly to another location under a new name, then announces it at the
  ''' destination.
  ''' </summary>
  Public Function Action__Copy_Cattle(ByVal LocationFrom As String, ByVal CattleName As String, ByVal LocationTo As String, ByVal newCattleName As String, Optional ByVal Create_Undo_Action As Boolean = True) As String

    ' The source group must exist and the new name must be usable at LocationTo; any error from
    ' the copy propagates before any screen is touched.
    Farm.Copy_Cattle_Group(LocationFrom, CattleName, LocationTo, newCattleName)

    ' Data is copied to database within copied Action.

    ' Update screens
    If Not Cattle_Screen Is Nothing Then Cattle_Screen.Re_Set_Up_Location_Tab(LocationTo, True)

    ' update any recipes screens which are open
    For Each Screen As Form In System.Windows.Forms.Application.OpenForms
      ' Recipes forms are told about the new copy at its destination, as with a newly added group.
      If TypeOf (Screen) Is frmRecipes Then CType(Screen, frmRecipes).Cattle_Added(LocationTo, newCattleName)
    Next

    ' Update FarmTree
    If Not IsNothing(FarmTree) Then FarmTree.Add_Group(Farm.Locations(LocationTo).Cattle(newCattleName))

    Return "OK"

  End Function

  ''' <summary>
  ''' Deletes a group from Farm and then the database, then removes it from the input screen,
  ''' recipes forms and tree.
  ''' </summary>
  Public Function Action__Delete_Cattle(ByVal LocationName As String, ByVal CattleName As String, Optional ByVal Create_Undo_Action As Boolean = True) As String

    Dim C As Cattle_Group

    ' Get the cattle
    C = New Cattle_Group(Farm.Locations(LocationName).Cattle(CattleName), "", "")

    ' remove the cattle from the farm object.
    Farm.Delete_Cattle_Group(LocationName, CattleName)

    ' remove the cattle from the database.
    FarmDB_Delete_Cattle(LocationName, CattleName)

    ' remove the column from the cattleInput screen
    If Not Cattle_Screen Is Nothing Then
      ' The active sheet index is saved and restored around the column removal, so the user stays
      ' on the same sheet.
      Dim s As Integer = Cattle_Screen.fpCattleInputs.ActiveSheetIndex
      Cattle_Screen.Delete_Cattle_Columns(LocationName, CattleName)
      Cattle_Screen.fpCattleInputs.ActiveSheetIndex = s
    End If

    ' update any recipes screens which are open
    For Each Screen As Form In System.Windows.Forms.Application.OpenForms
      ' Each open recipes form is told which group was removed so it can drop it.
      If TypeOf (Screen) Is frmRecipes Then CType(Screen, frmRecipes).Cattle_Deleted(LocationName, CattleName)
    Next

    ' Update FarmTree
    If Not IsNothing(FarmTree) Then FarmTree.Remove_Group(LocationName, CattleName)

    ' Returned unconditionally once the removal steps complete.
    Return "OK"
  End Function

  ''' <summary>
  ''' Cut is a copy into clipGroup followed by a normal delete, so it has the same side effects on
  ''' Farm, database and screens as a delete.
  ''' </summary>
  Public Function Action__Cut_Cattle_To_Clipboard(ByVal LocationName As String, ByVal CattleName As String, Optional ByVal Create_Undo_Action As Boolean = True) As String

    ' Make a copy of the cattle to the clipGroup
    clipGroup = Nothing
    ' The copy is read from the database before the delete below removes the stored group, so this
    ' order must be kept.
    clipGroup = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)

    ' Delete the group just like the user clicked it
    Action__Delete_Cattle(LocationName, CattleName, True)

    ' The result of Action__Delete_Cattle is not checked; its errors still propagate as
    ' exceptions.
    Return "OK"
  End Function

End Module

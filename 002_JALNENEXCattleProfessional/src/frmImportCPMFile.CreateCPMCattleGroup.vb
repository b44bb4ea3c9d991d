' Builds one cattle group for a record read from an imported CPM file, filling a clsCattle from
' the defaults stored for the animal type, three breed-default records, program-wide model
' settings and the form's class-level environment and activity values. Construction is wrapped so
' that any failure surfaces to the caller as an ApplicationException. Once the object exists,
' ration outputs are attached: the user's saved set first, with the built-in default set used if
' that attempt throws.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmImportCPMFile
	Inherits Form

	''' <summary>
	''' AnimalType selects the defaults entry that supplies nearly every animal input. CattleName
	''' and LocationName are passed straight into the new group, and the result is a fresh, unsaved
	''' clsCattle.
	''' </summary>
	Function CreateCPMCattleGroup(ByVal LocationName As String, ByVal CattleName As String, ByVal AnimalType As String) As clsCattle
		' Every defaults.* argument below is read from this object, so AnimalType must match an
		' entry in CattleInputsDefaults.
		Dim defaults As clsCattleInputsDefaults = ProgramSettings.CattleInputsDefaults(AnimalType)
		' Each breed name stored in the defaults is looked up in ProgramSettings; a lookup can
		' yield Nothing, which the fallbacks below cover.
		Dim DefBreed1 As clsBreedDefaults = ProgramSettings(defaults.Breed_1)
		Dim DefBreed2 As clsBreedDefaults = ProgramSettings(defaults.Breed_2)
		Dim DefBreed3 As clsBreedDefaults = ProgramSettings(defaults.Breed_3)

		' This fixed "Dairy" fills the early breeding-system argument, while
		' defaults.BreedingSystem is passed separately later in the list, so the two can differ.
		Dim BreedingSystem As String = "Dairy"
		' Any missing breed is replaced by the Holstein record, because the constructor reads nine
		' properties from each breed object (NEm through r). If the Holstein lookup also returns
		' Nothing, the property read fails inside the Try and is rewrapped below.
		If IsNothing(DefBreed1) Then DefBreed1 = ProgramSettings("Holstein")
		If IsNothing(DefBreed2) Then DefBreed2 = ProgramSettings("Holstein")
		If IsNothing(DefBreed3) Then DefBreed3 = ProgramSettings("Holstein")

		' Declared outside the Try so it stays in scope for the ration-output step and the return.
		Dim AnimalGroup1 As clsCattle
		Try
			' The constructor is purely positional, so inserting, removing or reordering an
			' argument shifts every later value. Several inputs are passed twice: the milk yield
			' and components, once as inputs and again after "Predicted", and WindSpeed and
			' HoursInSunlight back to back. Both date arguments are fixed at 1/1/2000. Temp,
			' PrevTemp, RH, StormExposure, MudDepth and the other environment and activity values
			' are neither parameters nor locals here, so they must already hold usable values in
			' the form before this is called. The font size is converted to a string with CStr
			' before it is passed.
			AnimalGroup1 = New clsCattle(
			  CattleName, LocationName, defaults.SolutionLevel, BreedingSystem, Farm.FarmType, 1, 365, AnimalType, False,
			  defaults.Age, defaults.DaysPreg, defaults.DaysSinceCalving, defaults.CalvingInterval, defaults.CBW, defaults.AOFC, defaults.MilkProduction,
			  defaults.MilkFat, defaults.MilkProtein, defaults.MilkLactose, "Predicted", defaults.MilkProduction, defaults.MilkFat, defaults.MilkProtein,
			  defaults.MilkLactose, defaults.RelativeMilkProduction, defaults.BCS9, defaults.BCS5, defaults.Target_BCS9, defaults.Target_BCS5,
			  defaults.DaysToReachTargetBCS, defaults.BreedType, defaults.BreedingSystem, defaults.Breed_1, defaults.Breed_2, defaults.Breed_3, defaults.Additive,
			  defaults.HairDepth,
			  defaults.CoatCondition, defaults.Panting, Temp, PrevTemp, RH, PrevRH, WindSpeed, WindSpeed, HoursInSunlight, HoursInSunlight,
			  StormExposure, MinNightTemp, TimeStanding, NumBodyPositionChanges, FlatDistance, SlopedDistance, MudDepth, 0, 0,
			  defaults.ScaleWeight, defaults.HowToComputeGain, defaults.MeanSBW, defaults.MeanFBW, defaults.MatureSBW, defaults.MatureFBW,
			  #1/1/2000#, #1/1/2000#, defaults.PeriodInSBW, defaults.PeriodInFBW, defaults.PeriodOutSBW, defaults.PeriodOutFBW, defaults.FinalSBW,
			  defaults.FinalFBW, defaults.DaysInPeriod, defaults.ADG, defaults.FinalBodyFat,
			  Nothing, False, "", "", 0, LipolysisRate_MAX, Prot_B3_kd_MAX,
			  5, 5, 4, 4, 4, 4,
			  My.Settings.ProgramFont.Name, CStr(My.Settings.ProgramFont.Size), False, False,
			  ProgramSettings.Use_Fat_Model, ProgramSettings.UseVersion5PeptideModel, ProgramSettings.PsgRateEquation, ProgramSettings.Use_Bact_Ash_Adjust,
			  ProgramSettings.Use_Avg_Bact_AA_Comp, ProgramSettings.Use_Pitt_CHO_B3_kd_Adj, ProgramSettings.km_FC, ProgramSettings.km_NFC, ProgramSettings.Yld_FC,
			  ProgramSettings.Yld_NFC, ProgramSettings.N_Tissue_Constant, ProgramSettings.N_Milk_Constant, ProgramSettings.N_Feed_Constant, ProgramSettings.N_Micro_Constant,
			  ProgramSettings.Protein_B3_kd, ProgramSettings.Feed_ID_Ash, ProgramSettings.Fat_TDN_Constant, ProgramSettings.DE_Constant,
			  ProgramSettings.ME_Lact_NonDairy_Constant, ProgramSettings.ME_Lact_Dairy_Constant, ProgramSettings.NE_Lact_Constant,
			 ProgramSettings.FC_CP, ProgramSettings.FC_TP, ProgramSettings.FC_CW, ProgramSettings.FC_NA, ProgramSettings.FC_Sugar, ProgramSettings.FC_StarchLike, ProgramSettings.FC_CHO, ProgramSettings.FC_Fat, ProgramSettings.FC_Ash,
			 ProgramSettings.FC_ID_TP, ProgramSettings.FC_ID_BNA, ProgramSettings.FC_ID_CW, ProgramSettings.FC_ID_CHO, ProgramSettings.FC_ID_Fat, ProgramSettings.FC_ID_Ash,
			 ProgramSettings.NFC_CP, ProgramSettings.NFC_TP, ProgramSettings.NFC_CW, ProgramSettings.NFC_NA, ProgramSettings.NFC_Sugar, ProgramSettings.NFC_StarchLike, ProgramSettings.NFC_CHO, ProgramSettings.NFC_Fat, ProgramSettings.NFC_Ash,
			 ProgramSettings.NFC_ID_TP, ProgramSettings.NFC_ID_BNA, ProgramSettings.NFC_ID_CW, ProgramSettings.NFC_ID_CHO, ProgramSettings.NFC_ID_Fat, ProgramSettings.NFC_ID_Ash,
			 ProgramSettings.ID_TP, ProgramSettings.ID_BNA, ProgramSettings.ID_CW, ProgramSettings.ID_CHO, ProgramSettings.ID_Fat, ProgramSettings.ID_Ash,
			 ProgramSettings.MET_CW, ProgramSettings.LYS_CW, ProgramSettings.ARG_CW, ProgramSettings.THR_CW, ProgramSettings.LEU_CW, ProgramSettings.ILE_CW,
			 ProgramSettings.VAL_CW, ProgramSettings.HIS_CW, ProgramSettings.PHE_CW, ProgramSettings.TRP_CW, ProgramSettings.MET_NCW,
			 ProgramSettings.LYS_NCW, ProgramSettings.ARG_NCW, ProgramSettings.THR_NCW, ProgramSettings.LEU_NCW, ProgramSettings.ILE_NCW, ProgramSettings.VAL_NCW,
			 ProgramSettings.HIS_NCW, ProgramSettings.PHE_NCW, ProgramSettings.TRP_NCW, ProgramSettings.MET_Avg, ProgramSettings.LYS_Avg, ProgramSettings.ARG_Avg,
			 ProgramSettings.THR_Avg, ProgramSettings.LEU_Avg, ProgramSettings.ILE_Avg, ProgramSettings.VAL_Avg, ProgramSettings.HIS_Avg,
			 ProgramSettings.PHE_Avg, ProgramSettings.TRP_Avg,
			 ProgramSettings.AA_Digest_CW, ProgramSettings.AA_Digest_NCW,
			 DefBreed1.NEm, DefBreed1.BirthWt, DefBreed1.PeakMilk, DefBreed1.MilkFat, DefBreed1.MilkProtein,
			 DefBreed1.Target_1st_Breeding, DefBreed1.HideThickness, DefBreed1.z, DefBreed1.r,
			 DefBreed2.NEm, DefBreed2.BirthWt, DefBreed2.PeakMilk, DefBreed2.MilkFat, DefBreed2.MilkProtein,
			 DefBreed2.Target_1st_Breeding, DefBreed2.HideThickness, DefBreed2.z, DefBreed2.r,
			 DefBreed3.NEm, DefBreed3.BirthWt, DefBreed3.PeakMilk, DefBreed3.MilkFat, DefBreed3.MilkProtein,
			 DefBreed3.Target_1st_Breeding, DefBreed3.HideThickness, DefBreed3.z, DefBreed3.r,
			  CSng(My.Settings.MVA_kp_Switch), ProgramSettings.Coeff_Standing, ProgramSettings.Coeff_Position, ProgramSettings.Coeff_Flat, ProgramSettings.Coeff_Slope,
			  ProgramSettings.Bell_Preg_NE_to_ME, ProgramSettings.Bell_Preg_NP_to_MP, ProgramSettings.BeefNRC_Preg_NE_to_ME, ProgramSettings.BeefNRC_Preg_NP_to_MP,
			 ProgramSettings.Week_of_Peak_Lact, ProgramSettings.Beef_Milk_Adj_24mo, ProgramSettings.Beef_Milk_Adj_36mo, ProgramSettings.NELact_to_MELact_Beef,
			 ProgramSettings.NPLact_to_MPLact_Dairy, ProgramSettings.NPLact_to_MPLact_Beef,
			 ProgramSettings.MET_Tissue, ProgramSettings.LYS_Tissue, ProgramSettings.ARG_Tissue, ProgramSettings.THR_Tissue, ProgramSettings.LEU_Tissue,
			 ProgramSettings.ILE_Tissue, ProgramSettings.VAL_Tissue, ProgramSettings.HIS_Tissue, ProgramSettings.PHE_Tissue, ProgramSettings.TRP_Tissue,
			 ProgramSettings.MET_Milk, ProgramSettings.LYS_Milk, ProgramSettings.ARG_Milk, ProgramSettings.THR_Milk, ProgramSettings.LEU_Milk, ProgramSettings.ILE_Milk,
			 ProgramSettings.VAL_Milk, ProgramSettings.HIS_Milk, ProgramSettings.PHE_Milk, ProgramSettings.TRP_Milk, ProgramSettings.MET_Maint,
			 ProgramSettings.LYS_Maint, ProgramSettings.ARG_Maint, ProgramSettings.THR_Maint, ProgramSettings.LEU_Maint, ProgramSettings.ILE_Maint, ProgramSettings.VAL_Maint,
			 ProgramSettings.HIS_Maint, ProgramSettings.PHE_Maint, ProgramSettings.TRP_Maint, ProgramSettings.MET_Preg, ProgramSettings.LYS_Preg,
			 ProgramSettings.ARG_Preg, ProgramSettings.THR_Preg, ProgramSettings.LEU_Preg, ProgramSettings.ILE_Preg, ProgramSettings.VAL_Preg, ProgramSettings.HIS_Preg,
			 ProgramSettings.PHE_Preg, ProgramSettings.TRP_Preg, ProgramSettings.MET_Lact, ProgramSettings.LYS_Lact, ProgramSettings.ARG_Lact,
			 ProgramSettings.THR_Lact, ProgramSettings.LEU_Lact, ProgramSettings.ILE_Lact, ProgramSettings.VAL_Lact, ProgramSettings.HIS_Lact,
			 ProgramSettings.PHE_Lact, ProgramSettings.TRP_Lact, ProgramSettings.Target_1st_Lact_Beef, ProgramSettings.Target_2nd_Lact_Beef,
			 ProgramSettings.Target_3rd_Lact_Beef, ProgramSettings.Target_gt3rd_Lact_Beef, ProgramSettings.Target_1st_Lact_Dairy, ProgramSettings.Target_2nd_Lact_Dairy,
			 ProgramSettings.Target_3rd_Lact_Dairy, ProgramSettings.Target_gt3rd_Lact_Dairy,
			 ProgramSettings.Maint_NP_to_MP,
			 ProgramSettings.FtCHO_C16_0, ProgramSettings.FtCHO_C16_1, ProgramSettings.FtCHO_C18_0, ProgramSettings.FtCHO_C_Other,
			 ProgramSettings.RumenFA_C16_0, ProgramSettings.RumenFA_C16_1, ProgramSettings.RumenFA_C18_0, ProgramSettings.RumenFA_C_Other,
			 ProgramSettings.Rumen_FFA_Digest_C12, ProgramSettings.Rumen_FFA_Digest_C14, ProgramSettings.Rumen_FFA_Digest_C16_0,
			 ProgramSettings.Rumen_FFA_Digest_C16_1, ProgramSettings.Rumen_FFA_Digest_C18_0, ProgramSettings.Rumen_FFA_Digest_C18_1_Trans,
			 ProgramSettings.Rumen_FFA_Digest_C18_1_Cis, ProgramSettings.Rumen_FFA_Digest_C18_2, ProgramSettings.Rumen_FFA_Digest_C18_3,
			 ProgramSettings.Rumen_FFA_Digest_C_Other, ProgramSettings.Rumen_kd_Glycerol, ProgramSettings.Rumen_kd_Pigment, ProgramSettings.ID_Glycerol,
			 ProgramSettings.ID_Pigment,
			 ProgramSettings.Kb161_A, ProgramSettings.Kb161_B, ProgramSettings.Kb181_Trans_A, ProgramSettings.Kb181_Trans_B, ProgramSettings.Kb181_Cis_A,
			 ProgramSettings.Kb181_Cis_B, ProgramSettings.Kb182_A, ProgramSettings.Kb182_B, ProgramSettings.Kb183_A, ProgramSettings.Kb183_B, Nothing, -1, Nothing,
			 Nothing, My.Settings.Pred_DMI_Growing_Animal_Bias_Adjustment, 0, 0, 0, 0, 0, 0, Nothing, Misc_Cattle_Settings, False)
		Catch ex As Exception
			' Only the message is carried over. The original exception type, stack trace and inner
			' exception are not attached, so callers see a plain ApplicationException.
			Throw New ApplicationException(ex.Message)
		End Try

		' Ration outputs are set after construction because the constructor does not take them.
		Try
			' User_Default_ROs is tried first so the user's own output selection applies to
			' imported groups.
			AnimalGroup1.Set_Ration_Outputs(User_Default_ROs)
		Catch ex As Exception
			' This fallback runs outside any Try, so an exception raised here propagates out of
			' the function and the partly built group is lost.
			AnimalGroup1.Set_Ration_Outputs(Create_Default_Ration_Outputs())
		End Try

		' The group is returned without being stored or registered here, so whatever keeps it is
		' up to the caller.
		Return AnimalGroup1
	End Function

End Class

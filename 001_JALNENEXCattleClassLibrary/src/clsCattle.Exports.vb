' Flattens the state of a clsCattle instance into string-keyed dictionaries so callers can read
' inputs and computed results by name. Export_Inputs returns an Object-valued dictionary of the
' values the model is given. Each other Export_ function returns a Single-valued dictionary for
' one block of results: general breed values, energy, protein, reserves projections, minerals and
' vitamins, predicted intake, and nutrient flows. Every function reads the members as they stand
' at the moment of the call and builds a new dictionary, so results must be computed before
' exporting or the dictionaries carry whatever the members hold then. Option Strict Off lets each
' Single-valued Add accept a member of another numeric type through implicit narrowing conversion.
Option Strict Off
Option Explicit On

Partial Public Class clsCattle

    ''' <summary>
    ''' Returns a new dictionary with one entry per input member, keyed by a string literal that
    ''' matches the member name. Values are stored as Object, so each keeps its own runtime type and
    ''' a caller must convert it back, for example with CType to the member's type, before doing
    ''' arithmetic or comparisons on it.
    ''' </summary>
    Public Function Export_Inputs() As Dictionary(Of String, Object)

        ' A fresh dictionary is built on every call, so a caller holding an earlier result keeps
        ' it unchanged; later calls never add to or clear it.
        Dim All_Inputs As New Dictionary(Of String, Object)

        ' Dictionary.Add throws ArgumentException when the key is already present, so a literal
        ' pasted twice makes the whole call fail instead of overwriting. Keys use the default
        ' ordinal, case-sensitive string comparison, so a lookup of "milkfat" does not find
        ' "MilkFat".
        All_Inputs.Add("AnimalType", AnimalType)
        All_Inputs.Add("Meat_Breed", Meat_Breed)
        All_Inputs.Add("NumAnimals", NumAnimals)
        All_Inputs.Add("Age", Age)
        All_Inputs.Add("DaysPreg", DaysPreg)
        All_Inputs.Add("DaysSinceCalving", DaysSinceCalving)
        All_Inputs.Add("CalvingInterval", CalvingInterval)
        All_Inputs.Add("CBW", CBW)
        All_Inputs.Add("AOFC", AOFC)
        All_Inputs.Add("MilkProduction", MilkProduction)
        All_Inputs.Add("MilkFat", MilkFat)
        All_Inputs.Add("MilkProtein", MilkProtein)
        All_Inputs.Add("MilkLactose", MilkLactose)
        All_Inputs.Add("IOFC_Calculation", IOFC_Calculation)
        ' The Actual_ milk entries sit beside the unprefixed milk entries above them and both sets
        ' are exported, so a caller compares them by key, such as Actual_MilkFat against MilkFat.
        All_Inputs.Add("Actual_MilkProduction", Actual_MilkProduction)
        All_Inputs.Add("Actual_MilkFat", Actual_MilkFat)
        All_Inputs.Add("Actual_MilkProtein", Actual_MilkProtein)
        All_Inputs.Add("Actual_MilkLactose", Actual_MilkLactose)
        All_Inputs.Add("RelativeMilkProd", RelativeMilkProd)
        ' BCS9, BCS5 and their Target_ counterparts are each read independently; nothing here
        ' checks that the two scales agree, the dictionary records the members exactly as held.
        All_Inputs.Add("BCS9", BCS9)
        All_Inputs.Add("BCS5", BCS5)
        All_Inputs.Add("Target_BCS9", Target_BCS9)
        All_Inputs.Add("Target_BCS5", Target_BCS5)
        All_Inputs.Add("DaysToReachTargetBCS", DaysToReachTargetBCS)
        All_Inputs.Add("BreedType", BreedType)
        All_Inputs.Add("BreedingSystem", BreedingSystem)
        All_Inputs.Add("Breed_1", Breed_1)
        All_Inputs.Add("Breed_2", Breed_2)
        All_Inputs.Add("Breed_3", Breed_3)
        All_Inputs.Add("Additive", Additive)
        All_Inputs.Add("HairDepth", HairDepth)
        All_Inputs.Add("CoatCondition", CoatCondition)
        All_Inputs.Add("Panting", Panting)
        ' From Temp to HrsInSun each value is followed by its Prev_ counterpart, giving four pairs
        ' keyed X and Prev_X; a new paired input needs both keys to keep that shape.
        All_Inputs.Add("Temp", Temp)
        All_Inputs.Add("Prev_Temp", Prev_Temp)
        All_Inputs.Add("RH", RH)
        All_Inputs.Add("Prev_RH", Prev_RH)
        All_Inputs.Add("Wind", Wind)
        All_Inputs.Add("Prev_Wind", Prev_Wind)
        All_Inputs.Add("HrsInSun", HrsInSun)
        All_Inputs.Add("Prev_HrsInSun", Prev_HrsInSun)
        All_Inputs.Add("StormExposure", StormExposure)
        All_Inputs.Add("MinNightTemp", MinNightTemp)
        All_Inputs.Add("HrsStanding", HrsStanding)
        All_Inputs.Add("NumPositionChanges", NumPositionChanges)
        All_Inputs.Add("FlatDistance", FlatDistance)
        All_Inputs.Add("SlopedDistance", SlopedDistance)
        All_Inputs.Add("MudDepth", MudDepth)
        All_Inputs.Add("Rainfall", Rainfall)
        All_Inputs.Add("CleanWool", CleanWool)
        All_Inputs.Add("MeanSBW", MeanSBW)
        All_Inputs.Add("MeanFBW", MeanFBW)
        All_Inputs.Add("MatureSBW", MatureSBW)
        All_Inputs.Add("MatureFBW", MatureFBW)
        ' PeriodDate_Start and PeriodDate_End go in as Object with whatever type those members
        ' have, so a caller must cast them to that type rather than to Single, as it would for
        ' values from the other exports.
        All_Inputs.Add("PeriodDate_Start", PeriodDate_Start)
        All_Inputs.Add("PeriodDate_End", PeriodDate_End)
        All_Inputs.Add("PeriodInSBW", PeriodInSBW)
        All_Inputs.Add("PeriodOutSBW", PeriodOutSBW)
        All_Inputs.Add("PeriodInFBW", PeriodInFBW)
        All_Inputs.Add("PeriodOutFBW", PeriodOutFBW)
        All_Inputs.Add("FinalSBW", FinalSBW)
        All_Inputs.Add("FinalFBW", FinalFBW)
        All_Inputs.Add("DaysInPeriod", DaysInPeriod)
        All_Inputs.Add("ADG", ADG)
        All_Inputs.Add("FinalBodyFat", FinalBodyFat)

        ' Assigning to the function name sets the return value without leaving the function;
        ' nothing follows, so the dictionary is returned at End Function.
        Export_Inputs = All_Inputs

    End Function

    ''' <summary>
    ''' Collects 19 results as Single: seven Breed_ values first, then the remaining general values,
    ''' ending with the four peNDF-related entries. Because the value type is Single, a wider member
    ''' such as a Double is narrowed on Add; a Double of 1234.56789 is stored as about 1234.568,
    ''' since Single keeps roughly seven significant digits.
    ''' </summary>
    Public Function Export_General_Outputs() As Dictionary(Of String, Single)

        ' Dictionary does not promise an enumeration order, so callers should look entries up by
        ' key rather than by position. If a member's runtime value cannot be converted to Single,
        ' the Add for that entry raises InvalidCastException and no dictionary is returned.
        Dim All_Outputs As New Dictionary(Of String, Single)

        All_Outputs.Add("Breed_NEm", Breed_NEm)
        All_Outputs.Add("Breed_BirthWt", Breed_BirthWt)
        All_Outputs.Add("Breed_PeakMilk", Breed_PeakMilk)
        All_Outputs.Add("Breed_MilkFat", Breed_MilkFat)
        All_Outputs.Add("Breed_MilkProtein", Breed_MilkProtein)
        All_Outputs.Add("Breed_Target1stBreeding", Breed_Target1stBreeding)
        All_Outputs.Add("Breed_HideThickness", Breed_HideThickness)
        All_Outputs.Add("CETI", CETI)
        All_Outputs.Add("PETI", PETI)
        All_Outputs.Add("WOL", WOL)
        ' LactNum and DaysAt1stBreeding travel as Single like every value here, so a caller
        ' wanting whole numbers must round or convert them back.
        All_Outputs.Add("LactNum", LactNum)
        All_Outputs.Add("DaysAt1stBreeding", DaysAt1stBreeding)
        All_Outputs.Add("NELact_to_MELact_Dairy", NELact_to_MELact_Dairy)
        All_Outputs.Add("NELact_to_MELact", NELact_to_MELact)
        All_Outputs.Add("NPLact_to_MPLact", NPLact_to_MPLact)
        All_Outputs.Add("peNDF_Req", peNDF_Req)
        All_Outputs.Add("peNDF_Capacity", peNDF_Capacity)
        All_Outputs.Add("peNDF_Balance", peNDF_Balance)
        All_Outputs.Add("per_peNDF_Req", per_peNDF_Req)

        Export_General_Outputs = All_Outputs

    End Function

    ''' <summary>
    ''' Returns 13 energy entries: five Total_ concentration values, then four Diet_ amounts
    ''' followed by the four matching Diet_ concentration values in the same MEng, NEl, NEg, NEm
    ''' order. Total_DE_Conc has no Diet_ counterpart, so code that pairs Total_ and Diet_ keys by
    ''' name must skip DE.
    ''' </summary>
    Public Function Export_Energy_Calcs() As Dictionary(Of String, Single)

        Dim All_Outputs As New Dictionary(Of String, Single)

        All_Outputs.Add("Total_DE_Conc", Total_DE_Conc)
        All_Outputs.Add("Total_MEng_Conc", Total_MEng_Conc)
        All_Outputs.Add("Total_NEm_Conc", Total_NEm_Conc)
        All_Outputs.Add("Total_NEl_Conc", Total_NEl_Conc)
        All_Outputs.Add("Total_NEg_Conc", Total_NEg_Conc)
        All_Outputs.Add("Diet_MEng", Diet_MEng)
        All_Outputs.Add("Diet_NEl", Diet_NEl)
        All_Outputs.Add("Diet_NEg", Diet_NEg)
        All_Outputs.Add("Diet_NEm", Diet_NEm)
        All_Outputs.Add("Diet_MEng_Conc", Diet_MEng_Conc)
        All_Outputs.Add("Diet_NEl_Conc", Diet_NEl_Conc)
        All_Outputs.Add("Diet_NEg_Conc", Diet_NEg_Conc)
        All_Outputs.Add("Diet_NEm_Conc", Diet_NEm_Conc)

        Export_Energy_Calcs = All_Outputs

    End Function

    ''' <summary>
    ''' Exports the protein maintenance terms, then the same ten names, MET through TRP, in two
    ''' parallel forms: the X_Abs members and elements of ABS_AA_Maint_Req read by AA index. Both
    ''' blocks list the ten names in the same order, so adding a name means adding a line to each
    ''' block.
    ''' </summary>
    Public Function Export_Protein_Maintenance() As Dictionary(Of String, Single)

        Dim All_Outputs As New Dictionary(Of String, Single)

        All_Outputs.Add("Net_Urinary_Protein_Req", Net_Urinary_Protein_Req)
        All_Outputs.Add("Met_Urinary_Protein_Req", Met_Urinary_Protein_Req)
        All_Outputs.Add("Net_Scurf_Protein_Req", Net_Scurf_Protein_Req)
        All_Outputs.Add("Met_Scurf_Protein_Req", Met_Scurf_Protein_Req)
        All_Outputs.Add("Metabolic_Fecal_Protein_Req", Metabolic_Fecal_Protein_Req)
        ' Total_MP_Maintenance_Req is exported as stored; the export does not sum the entries
        ' above it, so it agrees with them only as far as the member itself does.
        All_Outputs.Add("Total_MP_Maintenance_Req", Total_MP_Maintenance_Req)
        All_Outputs.Add("MET_Abs", MET_Abs)
        All_Outputs.Add("LYS_Abs", LYS_Abs)
        All_Outputs.Add("ARG_Abs", ARG_Abs)
        All_Outputs.Add("THR_Abs", THR_Abs)
        All_Outputs.Add("LEU_Abs", LEU_Abs)
        All_Outputs.Add("ILE_Abs", ILE_Abs)
        All_Outputs.Add("VAL_Abs", VAL_Abs)
        All_Outputs.Add("HIS_Abs", HIS_Abs)
        All_Outputs.Add("PHE_Abs", PHE_Abs)
        All_Outputs.Add("TRP_Abs", TRP_Abs)
        ' Each indexed element becomes its own key, written by hand as ABS_AA_Maint_Req_ plus the
        ' index name; ABS_AA_Maint_Req(AA.MET) is stored under ABS_AA_Maint_Req_MET. The literal
        ' and the index must be edited together or the key names the wrong element.
        All_Outputs.Add("ABS_AA_Maint_Req_MET", ABS_AA_Maint_Req(AA.MET))
        All_Outputs.Add("ABS_AA_Maint_Req_LYS", ABS_AA_Maint_Req(AA.LYS))
        All_Outputs.Add("ABS_AA_Maint_Req_ARG", ABS_AA_Maint_Req(AA.ARG))
        All_Outputs.Add("ABS_AA_Maint_Req_THR", ABS_AA_Maint_Req(AA.THR))
        All_Outputs.Add("ABS_AA_Maint_Req_LEU", ABS_AA_Maint_Req(AA.LEU))
        All_Outputs.Add("ABS_AA_Maint_Req_ILE", ABS_AA_Maint_Req(AA.ILE))
        All_Outputs.Add("ABS_AA_Maint_Req_VAL", ABS_AA_Maint_Req(AA.VAL))
        All_Outputs.Add("ABS_AA_Maint_Req_HIS", ABS_AA_Maint_Req(AA.HIS))
        All_Outputs.Add("ABS_AA_Maint_Req_PHE", ABS_AA_Maint_Req(AA.PHE))
        All_Outputs.Add("ABS_AA_Maint_Req_TRP", ABS_AA_Maint_Req(AA.TRP))

        Export_Protein_Maintenance = All_Outputs

    End Function

    ''' <summary>
    ''' Returns 33 entries. The first fifteen are Supply, Req and Bal triples for Total, Maint,
    ''' Preg, Lact and Growth, each keyed MP_&lt;part&gt;_&lt;kind&gt;, so MP_Lact_Bal sits right
    ''' after MP_Lact_Req. Reserves have only Req and Bal, plus MP_Des_Reserves_Req.
    ''' </summary>
    Public Function Export_Protein_Balance() As Dictionary(Of String, Single)

        Dim All_Outputs As New Dictionary(Of String, Single)

        All_Outputs.Add("MP_Total_Supply", MP_Total_Supply)
        All_Outputs.Add("MP_Total_Req", MP_Total_Req)
        All_Outputs.Add("MP_Total_Bal", MP_Total_Bal)
        All_Outputs.Add("MP_Maint_Supply", MP_Maint_Supply)
        All_Outputs.Add("MP_Maint_Req", MP_Maint_Req)
        All_Outputs.Add("MP_Maint_Bal", MP_Maint_Bal)
        All_Outputs.Add("MP_Preg_Supply", MP_Preg_Supply)
        All_Outputs.Add("MP_Preg_Req", MP_Preg_Req)
        All_Outputs.Add("MP_Preg_Bal", MP_Preg_Bal)
        All_Outputs.Add("MP_Lact_Supply", MP_Lact_Supply)
        All_Outputs.Add("MP_Lact_Req", MP_Lact_Req)
        All_Outputs.Add("MP_Lact_Bal", MP_Lact_Bal)
        All_Outputs.Add("MP_Growth_Supply", MP_Growth_Supply)
        All_Outputs.Add("MP_Growth_Req", MP_Growth_Req)
        All_Outputs.Add("MP_Growth_Bal", MP_Growth_Bal)
        ' There is no MP_Reserves_Supply key, unlike MEng_Reserves_Supply in
        ' Export_Energy_Balance, so code that builds keys from the triple pattern should use
        ' TryGetValue; the indexer would throw KeyNotFoundException.
        All_Outputs.Add("MP_Reserves_Req", MP_Reserves_Req)
        All_Outputs.Add("MP_Reserves_Bal", MP_Reserves_Bal)
        All_Outputs.Add("MP_Des_Reserves_Req", MP_Des_Reserves_Req)
        All_Outputs.Add("Excess_MP_N", Excess_MP_N)
        All_Outputs.Add("Total_N", Total_N)
        All_Outputs.Add("Urea_Cost", Urea_Cost)
        ' The three per_ values share the LYS, MET and LYS_MET_Limited suffixes, in the same
        ' order, with the three absolute allowable entries that follow Inputted_Milk_Protein.
        All_Outputs.Add("per_LYS_Allowable_Milk_Prt", per_LYS_Allowable_Milk_Prt)
        All_Outputs.Add("per_MET_Allowable_Milk_Prt", per_MET_Allowable_Milk_Prt)
        All_Outputs.Add("per_LYS_MET_Limited_Milk_Prt", per_LYS_MET_Limited_Milk_Prt)
        All_Outputs.Add("Inputted_Milk_Protein", Inputted_Milk_Protein)
        All_Outputs.Add("LYS_Allowable_Milk_Prt", LYS_Allowable_Milk_Prt)
        All_Outputs.Add("MET_Allowable_Milk_Prt", MET_Allowable_Milk_Prt)
        All_Outputs.Add("LYS_MET_Limited_Milk_Prt", LYS_MET_Limited_Milk_Prt)
        ' These five keys match the ME_Allowable keys of Export_Energy_Balance suffix for suffix
        ' (Milk, ECM, Milk_wo_Reserves, Gain, Gain_w_Conceptus), so a caller compares the two
        ' limits by swapping the MP_ prefix for ME_.
        All_Outputs.Add("MP_AllowableMilk", MP_AllowableMilk)
        All_Outputs.Add("MP_AllowableECM", MP_AllowableECM)
        All_Outputs.Add("MP_AllowableMilk_wo_Reserves", MP_AllowableMilk_wo_Reserves)
        All_Outputs.Add("MP_AllowableGain", MP_AllowableGain)
        All_Outputs.Add("MP_AllowableGain_w_Conceptus", MP_AllowableGain_w_Conceptus)

        Export_Protein_Balance = All_Outputs

    End Function

    ''' <summary>
    ''' Returns 37 entries, starting with Basal_NE_Req and its two adjusted forms and ending with
    ''' NE_Req, the two ME_Req values and Feed_for_Maintenance. Each value is read as stored, so
    ''' intermediate steps appear only as far as the members hold them.
    ''' </summary>
    Public Function Export_Energy_Maintenance() As Dictionary(Of String, Single)

        Dim All_Outputs As New Dictionary(Of String, Single)

        All_Outputs.Add("Basal_NE_Req", Basal_NE_Req)
        All_Outputs.Add("Adjust_Body_Comp", Adjust_Body_Comp)
        All_Outputs.Add("Basal_NE_Req_BC_Adjusted", Basal_NE_Req_BC_Adjusted)
        All_Outputs.Add("Adjust_Prev_Temp", Adjust_Prev_Temp)
        All_Outputs.Add("Basal_NE_Req_BC_Temp_Adjusted", Basal_NE_Req_BC_Temp_Adjusted)
        ' The four Adjust_ activity terms are exported one by one before Total_Activity_Energy;
        ' the total is not recomputed here, so parts and total match only if the members were set
        ' consistently.
        All_Outputs.Add("Adjust_Standing", Adjust_Standing)
        All_Outputs.Add("Adjust_Position_Changes", Adjust_Position_Changes)
        All_Outputs.Add("Adjust_Flat_Dist", Adjust_Flat_Dist)
        All_Outputs.Add("Adjust_Sloped_Dist", Adjust_Sloped_Dist)
        All_Outputs.Add("Total_Activity_Energy", Total_Activity_Energy)
        All_Outputs.Add("NE_Req_wo_Stress", NE_Req_wo_Stress)
        All_Outputs.Add("Ionophore_Factor", Ionophore_Factor)
        All_Outputs.Add("No_Stress_Feed_For_Maint", No_Stress_Feed_For_Maint)
        All_Outputs.Add("NE_Retained", NE_Retained)
        All_Outputs.Add("Surface_Area", Surface_Area)
        All_Outputs.Add("Heat_Production", Heat_Production)
        All_Outputs.Add("Heat_Production_per_sq_m", Heat_Production_per_sq_m)
        ' Four ExtInsul_ parts come before Total_Ext_Insul, then Tissue_Insul, Total_Insul and
        ' LCT, each read as a separate member.
        All_Outputs.Add("ExtInsul_Wind", ExtInsul_Wind)
        All_Outputs.Add("ExtInsul_HairDepth", ExtInsul_HairDepth)
        All_Outputs.Add("ExtInsul_CoatCond", ExtInsul_CoatCond)
        All_Outputs.Add("ExtInsul_HideThickness", ExtInsul_HideThickness)
        All_Outputs.Add("Total_Ext_Insul", Total_Ext_Insul)
        All_Outputs.Add("Tissue_Insul", Tissue_Insul)
        All_Outputs.Add("Total_Insul", Total_Insul)
        All_Outputs.Add("LCT", LCT)
        All_Outputs.Add("Cold_Stress_ME_Req", Cold_Stress_ME_Req)
        All_Outputs.Add("km", km)
        All_Outputs.Add("Cold_Stress_NE_Req", Cold_Stress_NE_Req)
        All_Outputs.Add("NE_Req_Cold_Stress", NE_Req_Cold_Stress)
        ' Both Bos_Taurus_HS_Adjust and Bos_Indicus_HS_Adjust are added on every call, whatever
        ' the animal's BreedType, so a consumer must choose the one that applies itself.
        All_Outputs.Add("Bos_Taurus_HS_Adjust", Bos_Taurus_HS_Adjust)
        All_Outputs.Add("Bos_Indicus_HS_Adjust", Bos_Indicus_HS_Adjust)
        All_Outputs.Add("Heat_Stress_NE_Req_Factor", Heat_Stress_NE_Req_Factor)
        All_Outputs.Add("NE_Req_Heat_Stress", NE_Req_Heat_Stress)
        All_Outputs.Add("NE_Req", NE_Req)
        All_Outputs.Add("ME_Req_wo_Urea_Cost", ME_Req_wo_Urea_Cost)
        All_Outputs.Add("ME_Req", ME_Req)
        All_Outputs.Add("Feed_for_Maintenance", Feed_for_Maintenance)

        Export_Energy_Maintenance = All_Outputs

    End Function

    ''' <summary>
    ''' Returns 24 entries in the MEng_&lt;part&gt;_&lt;kind&gt; pattern for Total, Maint, Preg,
    ''' Lact, Growth and Reserves, with MEng_Des_Reserves_Req placed before the reserves triple,
    ''' followed by the five ME_Allowable results. Fifteen triple entries, one Des entry, three
    ''' reserves entries and five allowable entries give the 24.
    ''' </summary>
    Public Function Export_Energy_Balance() As Dictionary(Of String, Single)

        Dim All_Outputs As New Dictionary(Of String, Single)

        All_Outputs.Add("MEng_Total_Supply", MEng_Total_Supply)
        All_Outputs.Add("MEng_Total_Req", MEng_Total_Req)
        All_Outputs.Add("MEng_Total_Bal", MEng_Total_Bal)
        All_Outputs.Add("MEng_Maint_Supply", MEng_Maint_Supply)
        All_Outputs.Add("MEng_Maint_Req", MEng_Maint_Req)
        All_Outputs.Add("MEng_Maint_Bal", MEng_Maint_Bal)
        All_Outputs.Add("MEng_Preg_Supply", MEng_Preg_Supply)
        All_Outputs.Add("MEng_Preg_Req", MEng_Preg_Req)
        All_Outputs.Add("MEng_Preg_Bal", MEng_Preg_Bal)
        All_Outputs.Add("MEng_Lact_Supply", MEng_Lact_Supply)
        All_Outputs.Add("MEng_Lact_Req", MEng_Lact_Req)
        All_Outputs.Add("MEng_Lact_Bal", MEng_Lact_Bal)
        All_Outputs.Add("MEng_Growth_Supply", MEng_Growth_Supply)
        All_Outputs.Add("MEng_Growth_Req", MEng_Growth_Req)
        All_Outputs.Add("MEng_Growth_Bal", MEng_Growth_Bal)
        All_Outputs.Add("MEng_Des_Reserves_Req", MEng_Des_Reserves_Req)
        All_Outputs.Add("MEng_Reserves_Supply", MEng_Reserves_Supply)
        All_Outputs.Add("MEng_Reserves_Req", MEng_Reserves_Req)
        All_Outputs.Add("MEng_Reserves_Bal", MEng_Reserves_Bal)
        All_Outputs.Add("ME_AllowableMilk", ME_AllowableMilk)
        All_Outputs.Add("ME_AllowableECM", ME_AllowableECM)
        All_Outputs.Add("ME_AllowableMilk_wo_Reserves", ME_AllowableMilk_wo_Reserves)
        All_Outputs.Add("ME_AllowableGain", ME_AllowableGain)
        All_Outputs.Add("ME_AllowableGain_w_Conceptus", ME_AllowableGain_w_Conceptus)

        Export_Energy_Balance = All_Outputs

    End Function

    ''' <summary>
    ''' Returns 36 entries: four leading summary values, then eight projected values at each of four
    ''' horizons, Current, 30d, 60d and 90d. Keys follow BCS_Proj_&lt;quantity&gt;_&lt;horizon&gt;,
    ''' so BCS9 at 60 days is BCS_Proj_BCS9_60d, and the eight quantities come in the same order
    ''' within every horizon.
    ''' </summary>
    Public Function Export_Reserves_Balance() As Dictionary(Of String, Single)

        Dim All_Outputs As New Dictionary(Of String, Single)

        All_Outputs.Add("MEng_Balance_Pre_Reserves", MEng_Balance_Pre_Reserves)
        All_Outputs.Add("MEng_Balance", MEng_Balance)
        All_Outputs.Add("BCS_Change_Energy_Req", BCS_Change_Energy_Req)
        All_Outputs.Add("Days_To_Change_BCS", Days_To_Change_BCS)
        All_Outputs.Add("BCS_Proj_MEng_Current", BCS_Proj_MEng_Current)
        All_Outputs.Add("BCS_Proj_NE_Current", BCS_Proj_NE_Current)
        All_Outputs.Add("BCS_Proj_Fat_Flux_Current", BCS_Proj_Fat_Flux_Current)
        All_Outputs.Add("BCS_Proj_EB_Fat_Current", BCS_Proj_EB_Fat_Current)
        All_Outputs.Add("BCS_Proj_EBW_Adj_to_BCS5_Current", BCS_Proj_EBW_Adj_to_BCS5_Current)
        All_Outputs.Add("BCS_Proj_EB_Fat_Proportion_Current", BCS_Proj_EB_Fat_Proportion_Current)
        All_Outputs.Add("BCS_Proj_BCS9_Current", BCS_Proj_BCS9_Current)
        All_Outputs.Add("BCS_Proj_BCS5_Current", BCS_Proj_BCS5_Current)
        ' The 30d block repeats the Current block's eight keys with only the suffix changed;
        ' adding a horizon means copying all eight lines with the new suffix so the blocks stay
        ' aligned.
        All_Outputs.Add("BCS_Proj_MEng_30d", BCS_Proj_MEng_30d)
        All_Outputs.Add("BCS_Proj_NE_30d", BCS_Proj_NE_30d)
        All_Outputs.Add("BCS_Proj_Fat_Flux_30d", BCS_Proj_Fat_Flux_30d)
        All_Outputs.Add("BCS_Proj_EB_Fat_30d", BCS_Proj_EB_Fat_30d)
        All_Outputs.Add("BCS_Proj_EBW_Adj_to_BCS5_30d", BCS_Proj_EBW_Adj_to_BCS5_30d)
        All_Outputs.Add("BCS_Proj_EB_Fat_Proportion_30d", BCS_Proj_EB_Fat_Proportion_30d)
        All_Outputs.Add("BCS_Proj_BCS9_30d", BCS_Proj_BCS9_30d)
        All_Outputs.Add("BCS_Proj_BCS5_30d", BCS_Proj_BCS5_30d)
        All_Outputs.Add("BCS_Proj_MEng_60d", BCS_Proj_MEng_60d)
        All_Outputs.Add("BCS_Proj_NE_60d", BCS_Proj_NE_60d)
        All_Outputs.Add("BCS_Proj_Fat_Flux_60d", BCS_Proj_Fat_Flux_60d)
        All_Outputs.Add("BCS_Proj_EB_Fat_60d", BCS_Proj_EB_Fat_60d)
        All_Outputs.Add("BCS_Proj_EBW_Adj_to_BCS5_60d", BCS_Proj_EBW_Adj_to_BCS5_60d)
        All_Outputs.Add("BCS_Proj_EB_Fat_Proportion_60d", BCS_Proj_EB_Fat_Proportion_60d)
        All_Outputs.Add("BCS_Proj_BCS9_60d", BCS_Proj_BCS9_60d)
        All_Outputs.Add("BCS_Proj_BCS5_60d", BCS_Proj_BCS5_60d)
        ' The 90d block is the last horizon; code walking the horizons by suffix finds no later
        ' keys.
        All_Outputs.Add("BCS_Proj_MEng_90d", BCS_Proj_MEng_90d)
        All_Outputs.Add("BCS_Proj_NE_90d", BCS_Proj_NE_90d)
        All_Outputs.Add("BCS_Proj_Fat_Flux_90d", BCS_Proj_Fat_Flux_90d)
        All_Outputs.Add("BCS_Proj_EB_Fat_90d", BCS_Proj_EB_Fat_90d)
        All_Outputs.Add("BCS_Proj_EBW_Adj_to_BCS5_90d", BCS_Proj_EBW_Adj_to_BCS5_90d)
        All_Outputs.Add("BCS_Proj_EB_Fat_Proportion_90d", BCS_Proj_EB_Fat_Proportion_90d)
        All_Outputs.Add("BCS_Proj_BCS9_90d", BCS_Proj_BCS9_90d)
        All_Outputs.Add("BCS_Proj_BCS5_90d", BCS_Proj_BCS5_90d)

        Export_Reserves_Balance = All_Outputs

    End Function

    ''' <summary>
    ''' Returns 138 entries for seventeen nutrients, Ca through VitE, listed in the same order in
    ''' every block. Eight blocks cover fecal, urine, misc and sweat requirements, the maintenance
    ''' requirement, the total requirement, the balance and the per_ value; 8 × 17 = 136, plus DCAD1
    ''' and DCAD2, gives 138.
    ''' </summary>
    Public Function Export_Min_Reqs_and_Balance() As Dictionary(Of String, Single)

        Dim All_Outputs As New Dictionary(Of String, Single)

        ' Key shapes differ by block: the Fecal, Urine, Misc, Sweat and Maint keys put the
        ' nutrient first, Total_ and per_ wrap it, and Balance drops Req; for Zn the keys are
        ' Zn_Fecal_Req, Total_Zn_Req, Zn_Balance and per_Zn_Req.
        All_Outputs.Add("Ca_Fecal_Req", Ca_Fecal_Req)
        All_Outputs.Add("P_Fecal_Req", P_Fecal_Req)
        All_Outputs.Add("Mg_Fecal_Req", Mg_Fecal_Req)
        All_Outputs.Add("K_Fecal_Req", K_Fecal_Req)
        All_Outputs.Add("S_Fecal_Req", S_Fecal_Req)
        All_Outputs.Add("Na_Fecal_Req", Na_Fecal_Req)
        All_Outputs.Add("Cl_Fecal_Req", Cl_Fecal_Req)
        All_Outputs.Add("Fe_Fecal_Req", Fe_Fecal_Req)
        All_Outputs.Add("Zn_Fecal_Req", Zn_Fecal_Req)
        All_Outputs.Add("Cu_Fecal_Req", Cu_Fecal_Req)
        All_Outputs.Add("Mn_Fecal_Req", Mn_Fecal_Req)
        All_Outputs.Add("Se_Fecal_Req", Se_Fecal_Req)
        All_Outputs.Add("Co_Fecal_Req", Co_Fecal_Req)
        All_Outputs.Add("I_Fecal_Req", I_Fecal_Req)
        All_Outputs.Add("VitA_Fecal_Req", VitA_Fecal_Req)
        All_Outputs.Add("VitD_Fecal_Req", VitD_Fecal_Req)
        All_Outputs.Add("VitE_Fecal_Req", VitE_Fecal_Req)
        ' A nutrient added to one block must be added to all eight, or a caller looping over the
        ' nutrient list and building each block's key will hit a missing key.
        All_Outputs.Add("Ca_Urine_Req", Ca_Urine_Req)
        All_Outputs.Add("P_Urine_Req", P_Urine_Req)
        All_Outputs.Add("Mg_Urine_Req", Mg_Urine_Req)
        All_Outputs.Add("K_Urine_Req", K_Urine_Req)
        All_Outputs.Add("S_Urine_Req", S_Urine_Req)
        All_Outputs.Add("Na_Urine_Req", Na_Urine_Req)
        All_Outputs.Add("Cl_Urine_Req", Cl_Urine_Req)
        All_Outputs.Add("Fe_Urine_Req", Fe_Urine_Req)
        All_Outputs.Add("Zn_Urine_Req", Zn_Urine_Req)
        All_Outputs.Add("Cu_Urine_Req", Cu_Urine_Req)
        All_Outputs.Add("Mn_Urine_Req", Mn_Urine_Req)
        All_Outputs.Add("Se_Urine_Req", Se_Urine_Req)
        All_Outputs.Add("Co_Urine_Req", Co_Urine_Req)
        All_Outputs.Add("I_Urine_Req", I_Urine_Req)
        All_Outputs.Add("VitA_Urine_Req", VitA_Urine_Req)
        All_Outputs.Add("VitD_Urine_Req", VitD_Urine_Req)
        All_Outputs.Add("VitE_Urine_Req", VitE_Urine_Req)
        All_Outputs.Add("Ca_Misc_Req", Ca_Misc_Req)
        All_Outputs.Add("P_Misc_Req", P_Misc_Req)
        All_Outputs.Add("Mg_Misc_Req", Mg_Misc_Req)
        All_Outputs.Add("K_Misc_Req", K_Misc_Req)
        All_Outputs.Add("S_Misc_Req", S_Misc_Req)
        All_Outputs.Add("Na_Misc_Req", Na_Misc_Req)
        All_Outputs.Add("Cl_Misc_Req", Cl_Misc_Req)
        All_Outputs.Add("Fe_Misc_Req", Fe_Misc_Req)
        All_Outputs.Add("Zn_Misc_Req", Zn_Misc_Req)
        All_Outputs.Add("Cu_Misc_Req", Cu_Misc_Req)
        All_Outputs.Add("Mn_Misc_Req", Mn_Misc_Req)
        All_Outputs.Add("Se_Misc_Req", Se_Misc_Req)
        All_Outputs.Add("Co_Misc_Req", Co_Misc_Req)
        All_Outputs.Add("I_Misc_Req", I_Misc_Req)
        All_Outputs.Add("VitA_Misc_Req", VitA_Misc_Req)
        All_Outputs.Add("VitD_Misc_Req", VitD_Misc_Req)
        All_Outputs.Add("VitE_Misc_Req", VitE_Misc_Req)
        All_Outputs.Add("Ca_Sweat_Req", Ca_Sweat_Req)
        All_Outputs.Add("P_Sweat_Req", P_Sweat_Req)
        All_Outputs.Add("Mg_Sweat_Req", Mg_Sweat_Req)
        All_Outputs.Add("K_Sweat_Req", K_Sweat_Req)
        All_Outputs.Add("S_Sweat_Req", S_Sweat_Req)
        All_Outputs.Add("Na_Sweat_Req", Na_Sweat_Req)
        All_Outputs.Add("Cl_Sweat_Req", Cl_Sweat_Req)
        All_Outputs.Add("Fe_Sweat_Req", Fe_Sweat_Req)
        All_Outputs.Add("Zn_Sweat_Req", Zn_Sweat_Req)
        All_Outputs.Add("Cu_Sweat_Req", Cu_Sweat_Req)
        All_Outputs.Add("Mn_Sweat_Req", Mn_Sweat_Req)
        All_Outputs.Add("Se_Sweat_Req", Se_Sweat_Req)
        All_Outputs.Add("Co_Sweat_Req", Co_Sweat_Req)
        All_Outputs.Add("I_Sweat_Req", I_Sweat_Req)
        All_Outputs.Add("VitA_Sweat_Req", VitA_Sweat_Req)
        All_Outputs.Add("VitD_Sweat_Req", VitD_Sweat_Req)
        All_Outputs.Add("VitE_Sweat_Req", VitE_Sweat_Req)
        ' The Maint_Req values are exported beside the four component blocks above but are not
        ' summed from them here.
        All_Outputs.Add("Ca_Maint_Req", Ca_Maint_Req)
        All_Outputs.Add("P_Maint_Req", P_Maint_Req)
        All_Outputs.Add("Mg_Maint_Req", Mg_Maint_Req)
        All_Outputs.Add("K_Maint_Req", K_Maint_Req)
        All_Outputs.Add("S_Maint_Req", S_Maint_Req)
        All_Outputs.Add("Na_Maint_Req", Na_Maint_Req)
        All_Outputs.Add("Cl_Maint_Req", Cl_Maint_Req)
        All_Outputs.Add("Fe_Maint_Req", Fe_Maint_Req)
        All_Outputs.Add("Zn_Maint_Req", Zn_Maint_Req)
        All_Outputs.Add("Cu_Maint_Req", Cu_Maint_Req)
        All_Outputs.Add("Mn_Maint_Req", Mn_Maint_Req)
        All_Outputs.Add("Se_Maint_Req", Se_Maint_Req)
        All_Outputs.Add("Co_Maint_Req", Co_Maint_Req)
        All_Outputs.Add("I_Maint_Req", I_Maint_Req)
        All_Outputs.Add("VitA_Maint_Req", VitA_Maint_Req)
        All_Outputs.Add("VitD_Maint_Req", VitD_Maint_Req)
        All_Outputs.Add("VitE_Maint_Req", VitE_Maint_Req)
        All_Outputs.Add("Total_Ca_Req", Total_Ca_Req)
        All_Outputs.Add("Total_P_Req", Total_P_Req)
        All_Outputs.Add("Total_Mg_Req", Total_Mg_Req)
        All_Outputs.Add("Total_K_Req", Total_K_Req)
        All_Outputs.Add("Total_S_Req", Total_S_Req)
        All_Outputs.Add("Total_Na_Req", Total_Na_Req)
        All_Outputs.Add("Total_Cl_Req", Total_Cl_Req)
        All_Outputs.Add("Total_Fe_Req", Total_Fe_Req)
        All_Outputs.Add("Total_Zn_Req", Total_Zn_Req)
        All_Outputs.Add("Total_Cu_Req", Total_Cu_Req)
        All_Outputs.Add("Total_Mn_Req", Total_Mn_Req)
        All_Outputs.Add("Total_Se_Req", Total_Se_Req)
        All_Outputs.Add("Total_Co_Req", Total_Co_Req)
        All_Outputs.Add("Total_I_Req", Total_I_Req)
        All_Outputs.Add("Total_VitA_Req", Total_VitA_Req)
        All_Outputs.Add("Total_VitD_Req", Total_VitD_Req)
        All_Outputs.Add("Total_VitE_Req", Total_VitE_Req)
        All_Outputs.Add("Ca_Balance", Ca_Balance)
        All_Outputs.Add("P_Balance", P_Balance)
        All_Outputs.Add("Mg_Balance", Mg_Balance)
        All_Outputs.Add("K_Balance", K_Balance)
        All_Outputs.Add("S_Balance", S_Balance)
        All_Outputs.Add("Na_Balance", Na_Balance)
        All_Outputs.Add("Cl_Balance", Cl_Balance)
        All_Outputs.Add("Fe_Balance", Fe_Balance)
        All_Outputs.Add("Zn_Balance", Zn_Balance)
        All_Outputs.Add("Cu_Balance", Cu_Balance)
        All_Outputs.Add("Mn_Balance", Mn_Balance)
        All_Outputs.Add("Se_Balance", Se_Balance)
        All_Outputs.Add("Co_Balance", Co_Balance)
        All_Outputs.Add("I_Balance", I_Balance)
        All_Outputs.Add("VitA_Balance", VitA_Balance)
        All_Outputs.Add("VitD_Balance", VitD_Balance)
        All_Outputs.Add("VitE_Balance", VitE_Balance)
        ' DCAD1 and DCAD2 are the only entries not tied to one nutrient, so code generating keys
        ' from the seventeen names must add these two separately.
        All_Outputs.Add("DCAD1", DCAD1)
        All_Outputs.Add("DCAD2", DCAD2)
        All_Outputs.Add("per_Ca_Req", per_Ca_Req)
        All_Outputs.Add("per_P_Req", per_P_Req)
        All_Outputs.Add("per_Mg_Req", per_Mg_Req)
        All_Outputs.Add("per_K_Req", per_K_Req)
        All_Outputs.Add("per_S_Req", per_S_Req)
        All_Outputs.Add("per_Na_Req", per_Na_Req)
        All_Outputs.Add("per_Cl_Req", per_Cl_Req)
        All_Outputs.Add("per_Fe_Req", per_Fe_Req)
        All_Outputs.Add("per_Zn_Req", per_Zn_Req)
        All_Outputs.Add("per_Cu_Req", per_Cu_Req)
        All_Outputs.Add("per_Mn_Req", per_Mn_Req)
        All_Outputs.Add("per_Se_Req", per_Se_Req)
        All_Outputs.Add("per_Co_Req", per_Co_Req)
        All_Outputs.Add("per_I_Req", per_I_Req)
        All_Outputs.Add("per_VitA_Req", per_VitA_Req)
        All_Outputs.Add("per_VitD_Req", per_VitD_Req)
        All_Outputs.Add("per_VitE_Req", per_VitE_Req)

        Export_Min_Reqs_and_Balance = All_Outputs

    End Function

    ''' <summary>
    ''' Returns 32 entries: eleven PredDMI_ factors, nine Base and Corrected pairs for the heifer,
    ''' cow and lactation cases, then PredDMI, PredDMI_NRC and AvgFeedlot_DMI. Every pair is added
    ''' unconditionally, so a caller selects the pair that fits the animal by key.
    ''' </summary>
    Public Function Export_Pred_DMI() As Dictionary(Of String, Single)

        Dim All_Outputs As New Dictionary(Of String, Single)

        All_Outputs.Add("PredDMI_LT_20_Factor", PredDMI_LT_20_Factor)
        All_Outputs.Add("PredDMI_GT_20_wo_NightCooling_Factor", PredDMI_GT_20_wo_NightCooling_Factor)
        All_Outputs.Add("PredDMI_GT_20_w_NightCooling_Factor", PredDMI_GT_20_w_NightCooling_Factor)
        All_Outputs.Add("PredDMI_MudDepth_Factor", PredDMI_MudDepth_Factor)
        All_Outputs.Add("PredDMI_Age_Factor", PredDMI_Age_Factor)
        All_Outputs.Add("PredDMI_NE_Factor", PredDMI_NE_Factor)
        All_Outputs.Add("PredDMI_Lact_Dairy_Lag_Factor", PredDMI_Lact_Dairy_Lag_Factor)
        All_Outputs.Add("PredDMI_Breed_Factor", PredDMI_Breed_Factor)
        All_Outputs.Add("PredDMI_BodyFat_Factor", PredDMI_BodyFat_Factor)
        All_Outputs.Add("PredDMI_Implant_Factor", PredDMI_Implant_Factor)
        All_Outputs.Add("PredDMI_Feedlot_Factor", PredDMI_Feedlot_Factor)
        ' Each Base key is followed by its Corrected key and the two differ only in the last word,
        ' as with PredDMI_LactDry_Base and PredDMI_LactDry_Corrected.
        All_Outputs.Add("PredDMI_BeefHeifers_LT_210_Base", PredDMI_BeefHeifers_LT_210_Base)
        All_Outputs.Add("PredDMI_BeefHeifers_LT_210_Corrected", PredDMI_BeefHeifers_LT_210_Corrected)
        All_Outputs.Add("PredDMI_BeefHeifers_GT_210_Base", PredDMI_BeefHeifers_GT_210_Base)
        All_Outputs.Add("PredDMI_BeefHeifers_GT_210_Corrected", PredDMI_BeefHeifers_GT_210_Corrected)
        All_Outputs.Add("PredDMI_BeefCows_1stThird_Base", PredDMI_BeefCows_1stThird_Base)
        All_Outputs.Add("PredDMI_BeefCows_1stThird_Corrected", PredDMI_BeefCows_1stThird_Corrected)
        All_Outputs.Add("PredDMI_BeefCows_2ndThird_Base", PredDMI_BeefCows_2ndThird_Base)
        All_Outputs.Add("PredDMI_BeefCows_2ndThird_Corrected", PredDMI_BeefCows_2ndThird_Corrected)
        All_Outputs.Add("PredDMI_DairyHeifers_LT_210_Base", PredDMI_DairyHeifers_LT_210_Base)
        All_Outputs.Add("PredDMI_DairyHeifers_LT_210_Corrected", PredDMI_DairyHeifers_LT_210_Corrected)
        All_Outputs.Add("PredDMI_DairyHeifers_GT_210_Base", PredDMI_DairyHeifers_GT_210_Base)
        All_Outputs.Add("PredDMI_DairyHeifers_GT_210_Corrected", PredDMI_DairyHeifers_GT_210_Corrected)
        All_Outputs.Add("PredDMI_LactDairy_Base", PredDMI_LactDairy_Base)
        All_Outputs.Add("PredDMI_LactDairy_Corrected", PredDMI_LactDairy_Corrected)
        All_Outputs.Add("PredDMI_LactDry_Base", PredDMI_LactDry_Base)
        All_Outputs.Add("PredDMI_LactDry_Corrected", PredDMI_LactDry_Corrected)
        All_Outputs.Add("PredDMI_LactCross_Base", PredDMI_LactCross_Base)
        All_Outputs.Add("PredDMI_LactCross_Corrected", PredDMI_LactCross_Corrected)
        ' PredDMI and PredDMI_NRC are exported side by side as separate members; nothing here
        ' chooses between them.
        All_Outputs.Add("PredDMI", PredDMI)
        All_Outputs.Add("PredDMI_NRC", PredDMI_NRC)
        All_Outputs.Add("AvgFeedlot_DMI", AvgFeedlot_DMI)

        Export_Pred_DMI = All_Outputs

    End Function

    ''' <summary>
    ''' Returns 38 entries: N and P intake and productive values, fecal, urine and manure amounts
    ''' with their N and P parts, and nine Grp-prefixed values at the end.
    ''' </summary>
    Public Function Export_Nutrient_Flows_and_Balances() As Dictionary(Of String, Single)

        Dim All_Outputs As New Dictionary(Of String, Single)

        All_Outputs.Add("Productive_N", Productive_N)
        All_Outputs.Add("Total_N_Intake", Total_N_Intake)
        All_Outputs.Add("Productive_P", Productive_P)
        All_Outputs.Add("Total_P_Intake", Total_P_Intake)
        All_Outputs.Add("WetFecalProduction", WetFecalProduction)
        All_Outputs.Add("DryFecalProduction", DryFecalProduction)
        All_Outputs.Add("au", au)
        All_Outputs.Add("Urine_DMI_au", Urine_DMI_au)
        All_Outputs.Add("Urine_CPI_au", Urine_CPI_au)
        All_Outputs.Add("Urine_Milk_au", Urine_Milk_au)
        All_Outputs.Add("UrineProduction", UrineProduction)
        All_Outputs.Add("ManureProduction", ManureProduction)
        ' The four Fecal_ N parts (Milk, Growth, Preg, Reserves) precede Fecal_Productive_N and
        ' Fecal_N; as elsewhere the totals are the members as stored, not sums formed here.
        All_Outputs.Add("Fecal_Milk_N", Fecal_Milk_N)
        All_Outputs.Add("Fecal_Growth_N", Fecal_Growth_N)
        All_Outputs.Add("Fecal_Preg_N", Fecal_Preg_N)
        All_Outputs.Add("Fecal_Reserves_N", Fecal_Reserves_N)
        All_Outputs.Add("Fecal_Productive_N", Fecal_Productive_N)
        All_Outputs.Add("Fecal_N", Fecal_N)
        All_Outputs.Add("Urinary_N", Urinary_N)
        All_Outputs.Add("Manure_N", Manure_N)
        All_Outputs.Add("MUN", MUN)
        ' The P entries run from Intake_P through the four P requirement terms to Net_P_Req, then
        ' Fecal_P and Manure_P, each read separately.
        All_Outputs.Add("Intake_P", Intake_P)
        All_Outputs.Add("Urine_P_Req", Urine_P_Req)
        All_Outputs.Add("Lact_P_Req", Lact_P_Req)
        All_Outputs.Add("Preg_P_Req", Preg_P_Req)
        All_Outputs.Add("Growth_P_Req", Growth_P_Req)
        All_Outputs.Add("Net_P_Req", Net_P_Req)
        All_Outputs.Add("Fecal_P", Fecal_P)
        All_Outputs.Add("Manure_P", Manure_P)
        ' The Grp entries form three triples, mass, N and P, each in WetFeces or Fecal, Urine,
        ' Manure order; there is no Grp partner for DryFecalProduction.
        All_Outputs.Add("GrpWetFeces", GrpWetFeces)
        All_Outputs.Add("GrpUrine", GrpUrine)
        All_Outputs.Add("GrpManure", GrpManure)
        All_Outputs.Add("GrpFecal_N", GrpFecal_N)
        All_Outputs.Add("GrpUrine_N", GrpUrine_N)
        All_Outputs.Add("GrpManure_N", GrpManure_N)
        All_Outputs.Add("GrpFecal_P", GrpFecal_P)
        All_Outputs.Add("GrpUrine_P", GrpUrine_P)
        All_Outputs.Add("GrpManure_P", GrpManure_P)

        ' Returns the new dictionary; no member is assigned by any export in this class part, only
        ' the local dictionaries.
        Export_Nutrient_Flows_and_Balances = All_Outputs

    End Function

End Class

''' <summary>
''' The model library's main job: a group of cattle evaluated on a ration that the program builds
''' (a farm, a location, a group from the animal type's defaults, shipped feeds moved to the farm,
''' a recipe assigned to the group and filled the way the recipe screen fills it), then the rules
''' that the evaluation rests on.
''' </summary>
Public Class CattleTests

    Private Shared ReadOnly FeedNames As String() = {"Corn Silage", "Alfalfa Hay Mid Maturity", "Corn Grain Ground", "Soybean Meal 48 Solvent"}
    Private Shared Farms As Integer

    ''' <summary>The shipped feed of this name, moved to the farm as the recipe screen moves it.</summary>
    Private Shared Function FarmFeed(Name As String) As clsFeed
        Dim Fd = Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\JALNENEX Feeds.jalnenex_feedbank", Feedbanks_PWD).Find(Function(x) x.Name = Name)
        Dim ID = Action__Transfer_Feed("JALNENEX Feeds", "Farm", Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID, Action_Caller.Recipe_Screen)
        Return FarmDB_Get_Singleton_Feed(Farm(ID), Nothing)
    End Function

    ''' <summary>
    ''' A new farm with the group Barn.Cows of AnimalType; the recipe screen's steps add the first
    ''' feeds of FeedNames at these kg DM to its ration, with the default constraints, and save it.
    ''' </summary>
    Private Shared Function NewGroup(AnimalType As String, ParamArray amounts As Single()) As clsCattle
        ProgramStart.Start()
        Farms += 1
        Assert.Equal("OK", Action__Create_Farm("Cattle Tests " & Farms))
        Action__Create_Location("Barn")
        Action__Create_Cattle("Barn", "Cows", AnimalType)
        Action__Create_Recipe("Cows Ration", "")
        Action__Assign_Recipe("Cows Ration", "Barn", "Cows")
        Dim C As New clsCattle(FarmDB_Get_Cattle("Barn", "Cows"), "N/A", True)
        For i = 0 To amounts.Length - 1
            Dim Fd = FarmFeed(FeedNames(i))
            C.Add_Ration_Feed(Fd, amounts(i))
            Dim FC = Create_Default_Opt_Feed_Constraint("Barn", "Cows", Fd.ID, 0)
            FarmDB_Set_Optimizer_Feed_Constraint("Barn", "Cows", FC)
            C.Set_Feed_Constraint(FC)
        Next
        Action__Replace_Recipe(C.Ration.Recipe)
        Action__Edit_Cattle("Barn", "Cows", "TotalDMFed", 0!, C.TotalDMFed)
        Return C
    End Function

    ''' <summary>The same group with its tract built afresh from the recipe's feeds at these kg DM.</summary>
    Private Shared Function Afresh(C As clsCattle, ParamArray amounts As Single()) As clsCattle
        Dim F As New clsCattle(C, "Afresh", True)
        F.Set_Ration(New clsRation("Afresh", New ArrayList(C.Ration.Recipe.Feeds), New List(Of Single)(amounts)))
        Return F
    End Function

    Private Shared Sub Assert_Same_Supply(expected As clsCattle, actual As clsCattle)
        Assert.Equal(expected.TotalDMFed, actual.TotalDMFed, 3)
        Assert.Equal(expected.GIT.Total_CP_Intake, actual.GIT.Total_CP_Intake, 3)
        Assert.Equal(expected.GIT.Total_NDF_Intake, actual.GIT.Total_NDF_Intake, 3)
        Assert.Equal(expected.MEng_Total_Supply, actual.MEng_Total_Supply, 2)
        Assert.Equal(expected.MP_Total_Supply, actual.MP_Total_Supply, 0)
        Assert.Equal(expected.MEng_Total_Req, actual.MEng_Total_Req, 2)
        Assert.Equal(expected.MP_Total_Req, actual.MP_Total_Req, 0)
    End Sub

    <Fact>
    Public Sub Group_is_evaluated_on_the_ration_the_recipe_screen_builds()
        Dim amounts = {8.0!, 4.0!, 6.0!, 3.0!}
        Dim C = NewGroup("Lactating Dairy Cow", amounts)

        ' Intake is the sum of the feeds' dry matter; the tract takes in each feed's CP share of it.
        Assert.Equal(21.0!, C.TotalDMFed, 3)
        Assert.Equal(21.0!, C.GIT.Ration_TotalDMFed, 3)
        Dim CP As Single = 0, RDPB3 As Single = 0
        For i = 0 To 3
            Assert.Equal(amounts(i), C.Ration.DMFed(i), 3)
            Dim Fd = CType(C.Ration.Recipe.Feeds(i), clsFeed)
            CP += amounts(i) * Fd.CP / 100
            ' Each feed's RDP (g) is its CP less its RUP, as in the diet total; its feedbank CHO-B3 digestibility stays.
            Assert.Equal((Fd.CP - Fd.Inputted_RUP) * amounts(i) * 10, C.GIT.RDP_Inputted(Fd.ID), 1)
            Assert.Equal(FarmDB_Get_Singleton_Feed(Farm(Fd.ID), Nothing).CHO_B3_ID, Fd.CHO_B3_ID)
            RDPB3 += C.GIT.Rumen.RDPB3(Fd.ID)
        Next
        Assert.Equal(CP, C.GIT.Total_CP_Intake, 3)
        Assert.Equal(C.GIT.Rumen.TotalRDPB3, RDPB3, 3)
        ' The feeds read from the rumen and fecal parts and given back stay.
        C.GIT.Rumen.Feeds = C.GIT.Rumen.Feeds
        C.GIT.Fecal.Feeds = C.GIT.Fecal.Feeds
        Assert.Equal(4, C.GIT.Rumen.Feeds.Count)
        Assert.Equal(4, C.GIT.Fecal.Feeds.Count)

        ' Supply comes from the tract; requirements are the sum of their parts; balance = supply - requirement.
        Assert.Equal(C.GIT.ME_LactCows, C.Diet_MEng, 3)
        Assert.Equal(C.GIT.MP_Feed + C.GIT.MP_Bact, C.GIT.MP_Total, 1)
        Assert.True(C.GIT.MP_Feed > 0 AndAlso C.GIT.MP_Bact > 0 AndAlso C.Diet_MEng > 0)
        Assert.Equal(C.MEng_Maint_Req + C.MEng_Preg_Req + C.MEng_Lact_Req + C.MEng_Growth_Req + C.MEng_Des_Reserves_Req, C.MEng_Total_Req, 2)
        Assert.Equal(C.MP_Maint_Req + C.MP_Preg_Req + C.MP_Lact_Req + C.MP_Growth_Req + C.MP_Des_Reserves_Req, C.MP_Total_Req, 0)
        Assert.Equal(C.MEng_Total_Supply - C.MEng_Total_Req, C.MEng_Total_Bal, 2)
        Assert.Equal(C.MP_Total_Supply - C.MP_Total_Req, C.MP_Total_Bal, 0)

        ' More milk: lactation requirements rise in proportion, the ration's supply stays.
        Dim More As New clsCattle(C, "RS#1", True)
        More.Edit_Cattle_Input("Milk Production (kg/day)", C.MilkProduction * 1.5!)
        Assert.Equal(1.5! * C.MEng_Lact_Req, More.MEng_Lact_Req, 2)
        Assert.Equal(1.5! * C.MP_Lact_Req, More.MP_Lact_Req, 0)
        Assert.True(More.MEng_Total_Req > C.MEng_Total_Req)
        Assert.True(More.MP_Total_Req > C.MP_Total_Req)
        Assert.Equal(C.MEng_Total_Supply, More.MEng_Total_Supply, 2)

        ' The group the recipe screen loads next time is fed the saved ration.
        Dim Again As New clsCattle(FarmDB_Get_Cattle("Barn", "Cows"), "N/A", True)
        Assert_Same_Supply(C, Again)

        ' Corn taken down to 0 kg DM stays in the ration; its optimizer values are 0, not 0 / 0.
        Dim Corn = C.Ration.Recipe.FeedID(2)
        C.Edit_Ration_Feed_DM_Amount(Corn, 6, 0, "tester")
        Assert.Equal({0!, 0!, 0!}, {C.Opt_aTDN(Corn), C.Opt_NH3_Conc(Corn), C.Opt_Ferm_CHO_Conc(Corn)})
    End Sub

    <Fact>
    Public Sub Editing_or_removing_a_feed_leaves_the_tract_as_building_it_afresh()
        Dim C = NewGroup("Lactating Dairy Cow", 8, 4, 6, 3)
        C.Edit_Ration_Feed_DM_Amount(C.Ration.Recipe.FeedID(2), 6, 9, "tester")
        Assert_Same_Supply(Afresh(C, 8, 4, 9, 3), C)
        Dim Silage = CType(C.Ration.Recipe.Feeds(0), clsFeed)
        C.Edit_Ration_Feed_AF_Amount(Silage.ID, 8 / (Silage.DM / 100), 10 / (Silage.DM / 100), "tester")
        Assert_Same_Supply(Afresh(C, 10, 4, 9, 3), C)
        ' The farm feeds screen edits the soybean meal's CP; the open recipe screen takes the new feed.
        Dim Soy = CType(C.Ration.Recipe.Feeds(3), clsFeed), CP = C.GIT.Total_CP_Intake
        Action__Edit_Farm_Feed(Soy.Name, Soy.Source, Soy.SourceID, Soy.Mill_ID, "CP", Soy.CP, Soy.CP + 4, Action_Caller.Edit_Feed_Screen)
        C.Feed_Edited(FarmDB_Get_Feed(Farm(Soy.ID)))
        Assert.Equal(CP + 3 * 0.04!, C.GIT.Total_CP_Intake, 3)
        Assert_Same_Supply(Afresh(C, 10, 4, 9, 3), C)
        C.Remove_Ration_Feed(Soy.ID)
        Assert_Same_Supply(Afresh(C, 10, 4, 9, 0), C)
        ' A mix of hay and corn, 1:3 by DM, fed at 4 kg DM, then 8.
        Dim Mix As New clsComposite("Mix", "tester", "1", "Farm", New ArrayList From {C.Ration.Recipe.Feeds(1), C.Ration.Recipe.Feeds(2)}, New List(Of Single) From {1, 3})
        C.Add_Ration_Feed(Mix, 4)
        Assert_Same_Supply(Afresh(C, 10, 4, 9, 0, 4), C)
        C.Edit_Ration_Feed_DM_Amount(Mix.ID, 4, 8, "tester")
        Assert_Same_Supply(Afresh(C, 10, 4, 9, 0, 8), C)
        ' The mix screen adds grass hay to the mix, 1:3:4.
        Dim Mix2 As New clsComposite("Mix", "tester", "1", "Farm", New ArrayList From {C.Ration.Recipe.Feeds(1), C.Ration.Recipe.Feeds(2), FarmFeed("Grass Hay Mid Maturity")}, New List(Of Single) From {1, 3, 4})
        C.Edit_Ration_Composite(Mix2)
        Assert.Equal(4.0!, C.GIT.DMFed(CType(Mix2.Feeds(2), clsFeed).ID), 3)
        Assert_Same_Supply(Afresh(C, 10, 4, 9, 0, 8), C)
        ' Silage, which the cows also eat apart from the mix, goes into the mix and out again.
        Dim Mix3 As New clsComposite("Mix", "tester", "1", "Farm", New ArrayList From {C.Ration.Recipe.Feeds(1), C.Ration.Recipe.Feeds(2), C.Ration.Recipe.Feeds(0)}, New List(Of Single) From {1, 3, 4})
        C.Edit_Ration_Composite(Mix3)
        Assert_Same_Supply(Afresh(C, 10, 4, 9, 0, 8), C)
        C.Edit_Ration_Composite(Mix)
        Assert_Same_Supply(Afresh(C, 10, 4, 9, 0, 8), C)
        C.Remove_Ration_Feed(Mix.ID)
        Assert_Same_Supply(Afresh(C, 10, 4, 9, 0, 0), C)
        ' Taking more than the silage's 10 kg DM away, as DM or as fed, takes only those 10 kg off the total.
        C.GIT.Edit_DM_Feed_Amount(Silage.ID, -15)
        C.GIT.Edit_AF_Feed_Amount(Silage.ID, -15)
        Assert.Equal(13.0!, C.GIT.Ration_TotalDMFed, 3)
    End Sub

    <Fact>
    Public Sub Taking_the_only_fed_feed_out_of_the_snapshot_leaves_the_other_feeds_at_zero()
        ' Silage at 8 kg DM, hay at 0; the recipe screen takes the silage out of the snapshot and sets its total to 8 - 8.
        Dim C = NewGroup("Lactating Dairy Cow", 8, 0)
        Dim Total = C.TotalDMFed, Silage = C.Ration.Recipe.FeedID(0), Hay = C.Ration.Recipe.FeedID(1)
        C.GIT.Remove_Feed(Silage, True)
        C.GIT.Set_TotalDMFed(Total - 8)
        Assert.Equal({0!, 0!}, {CSng(C.GIT.DMFed(Hay)), C.GIT.Ration_TotalAsFed})
    End Sub

    <Fact>
    Public Sub Renaming_a_feed_keeps_its_amount_constraint_and_supply()
        Dim C = NewGroup("Lactating Dairy Cow", 8, 4, 6, 3)
        Dim OldID = C.Ration.Recipe.FeedID(2)
        Dim FC = C.OptFCs(OldID)
        FC.MinVal = 1.5! : FC.MaxVal = 7.0! : FC.Cost = 123.0!
        C.Set_Feed_Constraint(FC)
        Dim Before As New clsCattle(C, "Before", True)
        Dim Fd = CType(C.Ration.Recipe.Feeds(2), clsFeed)
        C.Edit_FeedID(OldID, "Our Corn", Fd.Source, Fd.SourceID, Fd.Mill_ID)
        Dim NewID = C.Ration.Recipe.FeedID(2)
        Assert.Equal("Our Corn-" & Fd.Source & "-" & Fd.SourceID & "-" & Fd.Mill_ID, NewID)
        Assert.False(C.Ration.ContainsFeedID(OldID))
        Assert.False(C.GIT.DMFed.ContainsKey(OldID))
        Assert.Equal(6.0!, C.Ration.DMFed(NewID), 3)
        Assert.Equal(6.0!, C.GIT.DMFed(NewID), 3)
        Assert.False(C.OptFCs.ContainsKey(OldID))
        Assert.Equal(1.5!, C.OptFCs(NewID).MinVal)
        Assert.Equal(7.0!, C.OptFCs(NewID).MaxVal)
        Assert.Equal(123.0!, C.OptFCs(NewID).Cost)
        Assert_Same_Supply(Before, C)
    End Sub

    <Fact>
    Public Sub Dairy_and_beef_follow_their_own_lactation_and_pregnancy_rules()
        Dim Dairy = NewGroup("Lactating Dairy Cow", 8, 4, 6, 3)
        ' The cattle screen saves the breed type; the recipe screen then reloads the group.
        Action__Edit_Cattle("Barn", "Cows", "Breed Type", "Dairy", "Beef")
        Dim Beef As New clsCattle(FarmDB_Get_Cattle("Barn", "Cows"), "N/A", True)
        Assert.Equal("Beef", Beef.BreedType)
        ' The breed changes what the cow needs, not what the ration supplies.
        Assert.Equal(Dairy.MEng_Total_Supply, Beef.MEng_Total_Supply, 2)
        Assert.Equal(Dairy.MP_Total_Supply, Beef.MP_Total_Supply, 0)

        ' Milk's net needs become ME and MP through each breed's own efficiencies.
        With ProgramSettings
            Assert.Equal(Dairy.MG.NE_Req / .NE_Lact_Constant, Dairy.MEng_Lact_Req, 2)
            Assert.Equal(Beef.MG.NE_Req / .NELact_to_MELact_Beef, Beef.MEng_Lact_Req, 2)
            Assert.Equal(Dairy.MG.NP_Req / .NPLact_to_MPLact_Dairy, Dairy.MP_Lact_Req, 0)
            Assert.Equal(Beef.MG.NP_Req / .NPLact_to_MPLact_Beef, Beef.MP_Lact_Req, 0)
        End With
        ' Dairy milk energy counts the milk's protein, beef milk energy only its fat.
        Dim DairyNE = Dairy.MG.NE_Req, BeefNE = Beef.MG.NE_Req
        For Each C In {Dairy, Beef}
            C.Edit_Cattle_Input("Milk True Protein", C.MilkProtein + 0.5!)
        Next
        Assert.True(Dairy.MG.NE_Req > DairyNE)
        Assert.Equal(BeefNE, Beef.MG.NE_Req, 3)
        ' No milk, no lactation needs.
        For Each C In {Dairy, Beef}
            C.Edit_Cattle_Input("Milk Production (kg/day)", 0!)
            Assert.Equal(0!, C.MEng_Lact_Req)
            Assert.Equal(0!, C.MP_Lact_Req)
        Next

        ' Open cows need nothing for pregnancy; dairy (Bell) needs start after day 190, beef (NRC)
        ' needs from the first day, and both grow with the calf.
        Dim Req = Function(C As clsCattle, Days As Integer)
                      C.Edit_Cattle_Input("Days Pregnant", Days)
                      Return {C.MEng_Preg_Req, C.MP_Preg_Req}
                  End Function
        Assert.Equal({0!, 0!}, Req(Dairy, 0))
        Assert.Equal({0!, 0!}, Req(Beef, 0))
        Assert.Equal({0!, 0!}, Req(Dairy, 150))
        Dim Beef150 = Req(Beef, 150)
        Assert.True(Beef150(0) > 0 AndAlso Beef150(1) > 0)
        Dim Dairy250 = Req(Dairy, 250), Beef250 = Req(Beef, 250)
        Assert.True(Dairy250(0) > 0 AndAlso Dairy250(1) > 0)
        Assert.True(Beef250(0) > Beef150(0) AndAlso Beef250(1) > Beef150(1))
    End Sub

    <Fact>
    Public Sub A_group_loaded_from_the_farm_gets_its_third_breed_z_and_r()
        NewGroup("Lactating Dairy Cow")
        Dim C = FarmDB_Get_Cattle("Barn", "Cows")
        Dim B3 = ProgramSettings.Item(If(C.Breed_3 = "-", C.Breed_1, C.Breed_3))
        Assert.Equal(B3.z, C.Breed_3_Table_z)
        Assert.Equal(B3.r, C.Breed_3_Table_r)
    End Sub

    <Fact>
    Public Sub Income_intake_and_emissions_of_a_milking_cow_follow_their_equations()
        Dim C = NewGroup("Lactating Dairy Cow", 8, 4, 6, 3)
        C.IOFC_Calculation = "Predicted"
        Dim Milk = Math.Min(C.ME_AllowableMilk, C.MP_AllowableMilk)
        Assert.True(Milk > 0)
        ' ppd is $/cwt of milk: 2 / 100 * 2.205 per kg, in the income over all and over purchased feed.
        Assert.Equal(Milk * 0.0441!, C.IOFC(True, 0, 8, 6, 1, 0, 0, 2, 0) - C.IOFC(True, 0, 8, 6, 1, 0, 0, 0, 0), 2)
        Assert.Equal(Milk * 0.0441!, C.IOpurFC(True, 0, 8, 6, 1, 0, 0, 2, 0) - C.IOpurFC(True, 0, 8, 6, 1, 0, 0, 0, 0), 2)
        ' Actual milk set under its lbs/day label (stored as given, as every label is) is what the income counts.
        C.Edit_Cattle_Input("IOFC Calculation", "Actual")
        C.Edit_Cattle_Input("Actual Milk Production (lbs/day)", 30!)
        Assert.Equal(30 * 0.0441!, C.IOFC(True, 0, 8, 6, 1, 0, 0, 2, 0) - C.IOFC(True, 0, 8, 6, 1, 0, 0, 0, 0), 2)
        ' Milk fat raised in a batch without evaluating, then actual milk fat set with evaluating: the milk energy takes the new fat.
        Dim NE = C.MG.NE_Req
        C.Edit_Cattle_Input("Milk Fat", C.MilkFat + 1, False)
        C.Edit_Cattle_Input("Actual Milk Fat", 4.0!)
        Assert.True(C.MG.NE_Req > NE)
        ' The NRC intake holds the lag factor once; weather and mud factors follow.
        Assert.Equal(C.PredDMI_LactDairy_NRC_Base * C.PredDMI_LT_20_Factor * C.PredDMI_GT_20_wo_NightCooling_Factor * C.PredDMI_GT_20_w_NightCooling_Factor * C.PredDMI_MudDepth_Factor, C.PredDMI_NRC, 3)
        ' CO2 equivalents per kg of milk: the cow's CO2 in kg plus 25 times its methane in kg.
        Dim ECM = Math.Min(C.ME_AllowableECM, C.MP_AllowableECM)
        Assert.Equal((C.CO2 / 1000 + C.CH4_L / 1498.6! * 25) / ECM, C.CO2_Milk_Equiv, 3)
        ' Mixes, one inside another, share the feeds' CP with the feeds fed alone.
        Dim F = C.Ration.Recipe.Feeds
        Dim Inner As New clsComposite("Inner", "tester", "1", "Farm", New ArrayList From {F(2), F(3)}, New List(Of Single) From {1, 1})
        Dim Mix As New clsComposite("Mix", "tester", "1", "Farm", New ArrayList From {F(1), F(2)}, New List(Of Single) From {1, 3})
        Dim Outer As New clsComposite("Outer", "tester", "1", "Farm", New ArrayList From {F(1), Inner}, New List(Of Single) From {1, 1})
        C.Add_Ration_Feed(Mix, 4)
        C.Add_Ration_Feed(Outer, 2)
        Dim NutConts As Dictionary(Of String, Single) = Nothing, CostPerNut As Dictionary(Of String, Single) = Nothing
        C.Get_Nutrient_Contributions("CP (%)", "", "", NutConts, CostPerNut, "")
        Assert.Equal(C.GIT.Total_CP_Intake, NutConts.Values.Sum(), 3)
        ' An output with no nutrient behind it gives no contributions.
        C.Get_Nutrient_Contributions("No Such Output", "", "", NutConts, CostPerNut, "")
        Assert.Equal(0, CostPerNut.Count)
    End Sub

    <Fact>
    Public Sub A_heifer_without_milk_gets_its_location_weather_and_pregnancy_targets()
        ProgramStart.Start()
        Farms += 1
        Assert.Equal("OK", Action__Create_Farm("Cattle Tests " & Farms))
        Action__Create_Location("Barn")
        Action__Edit_Location("Barn", "Rainfall", 0, 12)
        Action__Create_Cattle("Barn", "Heifers", "Replacement Heifer")
        Dim C As New clsCattle(FarmDB_Get_Cattle("Barn", "Heifers"), "N/A", True)
        Assert.Equal(12, C.Rainfall)
        ' No milk: no allowable milk either, rather than 0 / 0.
        Assert.Equal(0!, C.ME_AllowableMilk)
        Assert.Equal(0!, C.MP_AllowableMilk)
        ' Dairy heifer late in pregnancy, in mud: intake falls 0.25% a day past 210, weather and mud apply once.
        C = NewGroup("Replacement Heifer", 4, 2, 1)
        C.Edit_Cattle_Input("Breed Type", "Dairy")
        C.Edit_Cattle_Input("Mud Depth (cm)", 20)
        C.Edit_Cattle_Input("Days Pregnant", 230)
        Assert.True(C.PredDMI_MudDepth_Factor < 1)
        Assert.Equal(C.PredDMI_DairyHeifers_LT_210_Base * 0.95!, C.PredDMI_DairyHeifers_GT_210_Base, 3)
        ' Pregnant and 30 days from first calving: no days left to gain in, so no target gain, not x / 0.
        C.Edit_Cattle_Input("Age At First Calving (months)", 21)
        C.Edit_Cattle_Input("Age (months)", 20)
        Assert.Equal(0!, C.Target_SWG)
        ' The cattle screen sends the age of first calving under its own label: 4 months left to gain in.
        C.Edit_Cattle_Input("Age of First Calving (months)", 24)
        Assert.True(C.Target_SWG > 0)
    End Sub

    <Fact>
    Public Sub Growing_cattle_maintenance_and_minerals_follow_body_condition_and_settings()
        Dim C = NewGroup("Growing/Finishing", 8, 4, 6, 3)
        C.Edit_Cattle_Input("BCS (1-9)", 7)
        ' BCS 7 adds 0.8 + 6 * 0.05 - 1 = 0.1 to the basal NEm.
        Assert.Equal(0.1!, C.Adjust_Body_Comp, 3)
        Assert.Equal(1.1! * C.Basal_NE_Req, C.Basal_NE_Req_BC_Adjusted, 3)
        ' The dairy mineral setting gives a beef animal the dairy mineral totals.
        C.Always_Use_Dairy_Min_Req_and_Supply = True
        C.Evaluate()
        Assert.Equal(C.Mg_Maint_Req + C.Uterus.Mg_Req + C.MG.Mg_Req + C.Growth.Mg_Req, C.Total_Mg_Req, 3)
    End Sub

End Class

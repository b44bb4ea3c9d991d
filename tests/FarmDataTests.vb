''' <summary>
''' Farm data: a farm built through the program's actions is read back by the Open Farm code, and
''' the rules that farm files, feeds and lab analyses rest on.
''' </summary>
Public Class FarmDataTests

    ''' <summary>
    ''' Name of the shipped feedbank. It serves twice: as the file stem under Feedbanks_Folder_Path
    ''' (the feedbank extension is appended) and as the source argument of the feed transfer in
    ''' Build_Farm.
    ''' </summary>
    Private Const Feedbank As String = "JALNENEX Feeds"
    ''' <summary>
    ''' Build_Farm transfers these feeds in this order. The round-trip test pairs Picked(i) with
    ''' Farm.FeedIDs(i), and the other tests take FeedIDs(0), (1) and (2) as the silage, the hay and
    ''' the meal, so reordering this array changes what they test.
    ''' </summary>
    Private ReadOnly Picked As String() = {"Corn Silage", "Alfalfa Hay Mid Maturity", "Soybean Meal 48 Solvent"}

    ''' <summary>
    ''' A farm made the way the screens make it: a location, a lactating group, three feeds taken from
    ''' the shipped feedbank, and a recipe of them (dry matter amounts DM) fed to the group. Returns
    ''' the farm file.
    ''' </summary>
    Private Function Build_Farm(FarmName As String, DM As Single()) As String
        ' Only farm creation is checked. The location, group and recipe actions below are not
        ' checked; a failure in them shows up later as a failed lookup of "Barn", "Cows" or "Lact
        ' 1".
        Assert.Equal("OK", Action__Create_Farm(FarmName))
        Action__Create_Location("Barn")
        Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow")
        ' The list comes straight from the shipped feedbank file and is opened with the feedbank
        ' password setting.
        Dim Listed = Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\" & Feedbank & ".jalnenex_feedbank", Feedbanks_PWD)
        ' Single throws if a picked name is missing from the feedbank or listed twice, so the
        ' build stops if the shipped feedbank changes. The Select keeps the order of Picked.
        Dim Fds = Picked.Select(Function(N) Listed.Single(Function(F) F.Name = N)).ToList
        ' The transfer takes four parallel lists (name, source, source ID, mill ID) that share an
        ' index per feed. It is run as the feedbank manager screen would run it, and it must
        ' return "OK".
        Assert.Equal("OK", Action__Transfer_Feeds(Feedbank, "Farm", Fds.Select(Function(F) F.Name).ToList, Fds.Select(Function(F) F.Source).ToList,
                                                  Fds.Select(Function(F) F.SourceID).ToList, Fds.Select(Function(F) F.Mill_ID).ToList, Action_Caller.Feedbank_Manager_Screen))
        Action__Create_Recipe("Lact 1", "")
        ' The loop walks a copy of the ID list, so it never enumerates Farm.FeedIDs while recipe
        ' actions run. Feeds are added in farm order, which is also Picked order.
        For Each ID In New List(Of String)(Farm.FeedIDs)
            Action__Add_Recipe_Feed("Lact 1", FarmDB_Get_Feed(Farm(ID)))
        Next
        ' The amounts are matched to the recipe feeds by position. With {12, 6, 2} the sum is 20,
        ' so the stored shares are 60, 30 and 10 % of DM.
        Action__Edit_Recipe("Lact 1", DM.ToList)
        Action__Assign_Recipe("Lact 1", "Barn", "Cows")
        Return Farm_File(FarmName)
    End Function

    ''' <summary>
    ''' The farm's file, named as the program writes it (so Open Farm knows it when it names itself).
    ''' </summary>
    Private Function Farm_File(FarmName As String) As String
        ' The file is looked up by the pattern FarmName_*. Single throws if no file or more than
        ' one file matches, so every farm in these tests gets a distinct name. The path is rebuilt
        ' from the folder and the file name that was found.
        Return Current_Farms_Folder_Path & "\" & IO.Path.GetFileName(IO.Directory.GetFiles(Current_Farms_Folder_Path, FarmName & "_*").Single)
    End Function

    ''' <summary>
    ''' Open Farm, as the menu runs it for a chosen file. It copies the file to a name stamped with the
    ''' current second; under Mono a copy onto the same name empties the file, so a farm made in this
    ''' second is opened in the next.
    ''' </summary>
    Private Sub Open_Farm(Path As String)
        ' Made is the time the farm was last touched. The loop below waits for the formatted
        ' second to change.
        Dim Made = Now
        ' Comparing the yyyyMMddHHmmss strings ends the wait at the next whole second. For
        ' example, a call at 10:00:00.3 sleeps in 50 ms steps until about 10:00:01.0, so the wait
        ' is never much more than a second.
        Do While Now.ToString("yyyyMMddHHmmss") = Made.ToString("yyyyMMddHHmmss")
            Threading.Thread.Sleep(50)
        Loop
        ' Clearing Farm first means the assertions that follow can only pass on what Load_Farm
        ' read from the file, not on the farm the actions left in memory.
        Farm = Nothing
        Load_Farm(Path)
    End Sub

    Private Function Shipped_Feed(Name As String) As clsFeed
        ' These are the reference values: the same feed read afresh from the shipped feedbank. Its
        ' source ID is found by name in the listing (Single throws on a missing or repeated name),
        ' and the default mill ID is used.
        Return Get_Feed_From_Feedbank(Feedbanks_Folder_Path & "\" & Feedbank & ".jalnenex_feedbank", Feedbanks_PWD, Name, "JALNENEX",
                                      Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\" & Feedbank & ".jalnenex_feedbank", Feedbanks_PWD).Single(Function(F) F.Name = Name).SourceID, DefaultMillID)
    End Function

    <Fact>
    Public Sub A_farm_saved_through_the_actions_is_read_back_by_Open_Farm()
        ProgramStart.Start()
        ' The sum is 20, so the recipe must come back as 60, 30 and 10 % of DM.
        Dim DM As Single() = {12, 6, 2}
        Dim Path = Build_Farm("Round Trip", DM)
        ' The apostrophe checks that a quote inside text survives the save and the reload.
        Action__Edit_Farm("Owner Name", "", "Jo O'Neil")
        Action__Edit_Cattle("Barn", "Cows", "Milk Production", 0, 41.5F)
        Action__Edit_Cattle("Barn", "Cows", "Number of Animals", 1, 120)
        ' IDs is a snapshot taken before reopening. It later checks both the feeds and their
        ' order.
        Dim IDs = New List(Of String)(Farm.FeedIDs)

        ' The program then reads only the file. The copy in memory was cleared by Open_Farm.
        Open_Farm(Path)

        Assert.Equal("Round Trip", Farm.Name)
        Assert.Equal("Jo O'Neil", Farm.OwnerName)
        Dim C = Farm.Locations("Barn").Cattle("Cows")
        Assert.Equal(41.5F, C.MilkProduction)
        Assert.Equal(120, C.NumAnimals)
        Assert.Equal("Lact 1", C.Recipe)
        ' The feed order must survive the file, not just the set of feeds.
        Assert.Equal(IDs, Farm.FeedIDs)
        For Each N In Picked
            Dim Shipped = Shipped_Feed(N)
            ' Each picked feed is paired with the farm ID at the same index, relying on the order
            ' that Build_Farm kept.
            Dim OnFarm As clsFeed = FarmDB_Get_Feed(Farm(IDs(Array.IndexOf(Picked, N))))
            ' Nutrient and price values must equal the shipped feedbank's, so neither the transfer
            ' nor the save and reload changed them.
            Assert.Equal(Shipped.DM, OnFarm.DM)
            Assert.Equal(Shipped.CP, OnFarm.CP)
            Assert.Equal(Shipped.NDF, OnFarm.NDF)
            Assert.Equal(Shipped.Ca, OnFarm.Ca)
            Assert.Equal(Shipped.WorkingPrice, OnFarm.WorkingPrice)
        Next
        Dim R = FarmDB_Get_Recipe("Lact 1")
        ' Recipe position i must hold the farm's i-th feed ID, so the recipe keeps the farm feed
        ' order.
        Assert.Equal(IDs, Enumerable.Range(0, R.Feeds.Count).Select(Function(i) R.FeedID(i)).ToList)
        For i = 0 To DM.Length - 1
            ' Each share is its amount over the total, as a percentage, checked to 3 decimals. For
            ' example, 100 × 6 / 20 = 30 for the hay.
            Assert.Equal(100 * DM(i) / DM.Sum, R.perDM(i), 3)
        Next
    End Sub

    <Fact>
    Public Sub A_recipe_named_with_digits_is_assigned_to_a_group_under_its_name()
        ProgramStart.Start()
        Build_Farm("Digit Recipe", {12, 6, 2})
        ' A name made only of digits is where a text value could be taken for the number 7.
        Action__Create_Recipe("007", "")
        Action__Assign_Recipe("007", "Barn", "Cows")
        ' The name is read from the farm database, not from memory, so the stored value must still
        ' be "007".
        Assert.Equal("007", FarmDB_Get_Cattle("Barn", "Cows").RecipeName)
    End Sub

    <Fact>
    Public Sub Farm_text_made_only_of_digits_is_kept_as_typed()
        ProgramStart.Start()
        Assert.Equal("OK", Action__Create_Farm("Digit Text"))
        ' A leading zero would be lost if "007" were stored or read as a number.
        Action__Edit_Farm("Comments", "", "007")
        ' 12345678901 exceeds the Int32 maximum of 2147483647, so an integer conversion of this
        ' text would overflow instead of keeping it.
        Action__Edit_Farm("Formulator", "", "12345678901")

        ' ConnectTo_Farm_DB reads the farm file directly, without the one-second wait of
        ' Open_Farm.
        ConnectTo_Farm_DB(Farm_File("Digit Text"))

        Assert.Equal("007", Farm.Comments)
        Assert.Equal("12345678901", Farm.Formulator)
    End Sub

    <Fact>
    Public Sub A_farm_row_that_cannot_be_written_leaves_the_stored_one_in_place()
        ProgramStart.Start()
        Assert.Equal("OK", Action__Create_Farm("Kept Row"))
        ' A Farm table the insert cannot fill, so the write fails after the old row is deleted.
        Run("ALTER TABLE Farm DROP COLUMN DMT_ID")

        ' The whole farm row is written again from the in-memory Farm, and that write must fail
        ' with ApplicationException.
        Assert.Throws(Of ApplicationException)(Sub() FarmDB_Add_Farm(Farm))

        ' Run returns the first column of the first row. Getting the farm name back shows that the
        ' row removed before the failed insert is still stored.
        Assert.Equal("Kept Row", CStr(Run("SELECT FarmName FROM Farm")))
    End Sub

    <Fact>
    Public Sub A_group_is_not_moved_into_a_barn_that_holds_a_group_of_its_name()
        ProgramStart.Start()
        Build_Farm("Move Farm", {12, 6, 2})
        Assert.Equal("OK", Action__Create_Location("Shed"))
        ' Both locations now hold a group named "Cows", which sets up the name clash.
        Assert.Equal("OK", Action__Create_Cattle("Shed", "Cows", "Lactating Dairy Cow"))
        ' The move is refused, as the cattle screens show it, and neither the farm nor its file changes.
        Assert.Throws(Of ApplicationException)(Function() Action__Edit_Cattle("Barn", "Cows", "Location", "Barn", "Shed"))
        ' Shed must still list exactly one group, its own "Cows".
        Assert.Equal({"Cows"}, Farm.Locations("Shed").Cattle_Groups.Select(Function(G) G.Name))
        ' In memory, the Barn group keeps its place and its recipe.
        Assert.Equal("Lact 1", Farm.Locations("Barn").Cattle("Cows").Recipe)
        ' The same holds in the farm database, so the refused move wrote nothing.
        Assert.Equal("Lact 1", FarmDB_Get_Cattle("Barn", "Cows").RecipeName)
    End Sub

    <Fact>
    Public Sub Without_auto_save_edits_reach_the_farm_file_only_when_it_is_saved()
        ProgramStart.Start()
        Dim Path = Build_Farm("Manual Save", {12, 6, 2})
        Dim S = JALNENEX.Cattle.Professional.My.MySettings.Default
        ' With auto save off, edits stay in the working copy. The two prompts are turned off so
        ' that no dialog waits for input.
        S.Auto_Save = False : S.Confirm_Farm_File_Save = False : S.Save_Reminder_On_Program_Exit = False
        Try
            Open_Farm(Path)
            ' Once opened, the program edits a working file, not the farm file itself.
            Assert.NotEqual(Path, currentFarm_TempFile)
            Action__Edit_Farm("Owner Name", "", "Saved Owner")
            ' Only this save should reach Path. The edit on the next line stays unsaved.
            Save_Farm()
            Action__Edit_Farm("Owner Name", "Saved Owner", "Unsaved Owner")

            ' Reading Path directly shows exactly what the save wrote.
            ConnectTo_Farm_DB(Path)
            Assert.Equal("Saved Owner", Farm.OwnerName)
            Assert.Equal("Lact 1", Farm.Locations("Barn").Cattle("Cows").Recipe)
        Finally
            ' The three settings are set back to True and saved, so later tests run with auto save
            ' and both prompts on.
            S.Auto_Save = True : S.Confirm_Farm_File_Save = True : S.Save_Reminder_On_Program_Exit = True
            S.Save()
        End Try
    End Sub

    <Fact>
    Public Sub Renaming_and_deleting_a_farm_feed_carry_through_the_farm_file()
        ProgramStart.Start()
        Dim Path = Build_Farm("Rename Delete", {12, 6, 2})
        ' The three feeds are read in Build_Farm order: silage, hay, meal.
        Dim Silage = Farm(Farm.FeedIDs(0)), Hay = Farm(Farm.FeedIDs(1)), Meal = Farm(Farm.FeedIDs(2))
        ' A dash would split the feed ID, so the rename stores it as an underscore; a quote is kept.
        Action__Rename_Feed("Farm", Silage.Name, Silage.Source, Silage.SourceID, Silage.Mill_ID,
                            "Farmer's Corn-Silage", Silage.Source, Silage.SourceID, Silage.Mill_ID, Action_Caller.Farm_Feeds_Screen)
        ' NewID is built from the name as stored, with the dash already replaced by an underscore.
        Dim NewID = GetFeedID("Farmer's Corn_Silage", Silage.Source, Silage.SourceID, Silage.Mill_ID)
        Action__Delete_Farm_Feed(Hay.Name, Hay.Source, Hay.SourceID, Hay.Mill_ID, Action_Caller.Farm_Feeds_Screen)

        Open_Farm(Path)

        ' The renamed feed keeps the first place, and the deleted hay is gone from the list.
        Assert.Equal({NewID, Meal.ID}, Farm.FeedIDs)
        ' The rename keeps the feed's values: its CP still equals the shipped silage's.
        Assert.Equal(Shipped_Feed(Silage.Name).CP, CType(FarmDB_Get_Feed(Farm(NewID)), clsFeed).CP)
        Dim R = FarmDB_Get_Recipe("Lact 1")
        ' The recipe follows the rename and drops the deleted feed.
        Assert.Equal({NewID, Meal.ID}, Enumerable.Range(0, R.Feeds.Count).Select(Function(i) R.FeedID(i)))
        ' The shares are not rescaled after the delete. Silage keeps 60 and meal keeps 10, so the
        ' total drops from 100 to 70 when the hay's 30 is removed.
        Assert.Equal(60, R.perDM(0), 3)
        Assert.Equal(10, R.perDM(1), 3)
        ' The optimizer constraint for the group is stored under the new ID.
        Assert.Equal(NewID, FarmDB_Get_Optimizer_Feed_Constraint("Barn", "Cows", NewID).FeedID)
        ' Looking up the old ID or the deleted one yields a constraint with no FeedID. No row is
        ' kept under either ID.
        Assert.Null(FarmDB_Get_Optimizer_Feed_Constraint("Barn", "Cows", Silage.ID).FeedID)
        Assert.Null(FarmDB_Get_Optimizer_Feed_Constraint("Barn", "Cows", Hay.ID).FeedID)
    End Sub

    ''' <summary>
    ''' Runs Jet SQL on the farm connection (the program's OleDb classes, named late: the test project
    ''' also sees the framework's own).
    ''' </summary>
    Private Function Run(Q As String) As Object
        ' The command class is created from the assembly that defines Sim_CN's type, so it matches
        ' that connection. Its members are called late-bound through Object.
        Dim Cmd As Object = Sim_CN.GetType.Assembly.CreateInstance("System.Data.OleDb.OleDbCommand")
        Cmd.CommandText = Q
        Cmd.Connection = Sim_CN
        ' ExecuteScalar returns the first column of the first row. Callers ignore the result for
        ' DDL and updates, and cast it for single-value reads.
        Return Cmd.ExecuteScalar()
    End Function

    <Fact>
    Public Sub Opening_an_older_farm_file_adds_what_it_lacks_and_a_newer_one_is_refused()
        ProgramStart.Start()
        Assert.Equal("OK", Action__Create_Farm("Older File"))
        Dim Path = Farm_File("Older File")
        Action__Create_Location("Pen 4")
        ' These statements make the file look like one from an older program: a missing table, two
        ' missing columns, and a version number one below the current one.
        For Each Q In {"DROP TABLE WaterSources", "ALTER TABLE Farm DROP COLUMN DMT_ID", "ALTER TABLE Locations DROP COLUMN Rainfall",
                         "UPDATE Farm SET FarmFileVersion = " & (CurrentFarmFileVersion - 1)}
            Run(Q)
        Next

        ' Opening the file must bring it up to date.
        Open_Farm(Path)

        Assert.Equal("Older File", Farm.Name)
        ' The existing location must survive the upgrade.
        Assert.Equal({"Pen 4"}, Farm.Location_Names)
        ' COUNT(*) would throw if the table were still missing. Zero shows it was recreated empty.
        Assert.Equal(0, CInt(Run("SELECT COUNT(*) FROM WaterSources")))
        ' Table_Columns returns one entry per column, and item 0 is the column name.
        Assert.Contains("DMT_ID", Table_Columns(Sim_CN, "Farm").Select(Function(C) C(0)))
        Assert.Contains("Rainfall", Table_Columns(Sim_CN, "Locations").Select(Function(C) C(0)))
        ' The version must be raised to the current one.
        Assert.Equal(CurrentFarmFileVersion, CInt(Run("SELECT FarmFileVersion FROM Farm")))

        ' A file from a newer program is not opened, and is left as it was.
        Run("UPDATE Farm SET FarmFileVersion = " & (CurrentFarmFileVersion + 1))
        ' The open is refused for currentFarm, the file that is open now, because its version is
        ' one above the current one.
        Assert.Throws(Of ApplicationException)(Sub() ConnectTo_Farm_DB(currentFarm))
        ' The refused open must leave the version number untouched.
        Assert.Equal(CurrentFarmFileVersion + 1, CInt(Run("SELECT FarmFileVersion FROM Farm")))
    End Sub

    <Fact>
    Public Sub A_lab_analysis_file_is_read_and_transferred_into_a_farm_feed()
        ProgramStart.Start()
        Dim Path = Build_Farm("Lab Import", {12, 6, 2})
        Dim Silage = Farm(Farm.FeedIDs(0))
        ' DataFolder holds the lab file that is written next.
        Dim XML_File = IO.Path.Combine(DataFolder, "analyses.xml")
        ' A value before the feed names itself is not kept; text that is no number is not imported.
        IO.File.WriteAllText(XML_File, "<JALNENEX_Cattle_Feeds><LabName>County Lab</LabName><AcctNum>77</AcctNum>" &
            "<Feed><CP>99</CP><Identifier>Silage bunker 2</Identifier><Sample_ID>S-17</Sample_ID><Sample_Date>2024-03-05</Sample_Date>" &
            "<DM>33.5</DM><CP>7.9</CP><NDF>n/a</NDF><Starch>29.5</Starch></Feed></JALNENEX_Cattle_Feeds>")

        ' The whole file is parsed into one lab result holding its analyses.
        Dim ALA = ImportFeedData_JALNENEX_Format(XML_File)

        Assert.Equal("County Lab", ALA.LabName)
        Dim A = ALA.Analyses.Single
        Assert.Equal("S-17", A.Sample_No)
        ' The CP of 99 that comes before Identifier is absent from the list. Only the four values
        ' that follow the name are kept, in file order.
        Assert.Equal({"DM", "CP", "NDF", "Starch"}, A.Vals.Select(Function(V) V.Component))
        ' NDF holds "n/a", so it is listed but marked not to import.
        Assert.Equal({True, True, False, True}, A.Vals.Select(Function(V) V.ImportValue))

        ' The sample date text is parsed with CDate. The lab name and sample number go along with
        ' the values.
        TransferFeedAnalysisToFarm(Silage.ID, A.Vals, True, ALA.LabName, A.Sample_No, CDate(A.Sample_Date))
        Open_Farm(Path)

        ' The analysed feed becomes the user's own, under the same name, and the recipe follows it.
        Dim NewID = GetFeedID(Silage.Name, JALNENEX.Cattle.Professional.My.MySettings.Default.UserID, Silage.SourceID, Silage.Mill_ID)
        Dim Analysed As clsFeed = FarmDB_Get_Feed(Farm(NewID))
        Assert.Equal(33.5F, Analysed.DM)
        Assert.Equal(7.9F, Analysed.CP)
        ' NDF was not imported, so it keeps the shipped value.
        Assert.Equal(Shipped_Feed(Silage.Name).NDF, Analysed.NDF)
        Assert.Equal(29.5F, Analysed.Starch)
        Assert.Equal("County Lab", Analysed.Lab)
        Assert.Equal("S-17", Analysed.LabSampleID)
        ' VB date literals are month/day/year, so this literal is the same day as the ISO
        ' Sample_Date in the XML.
        Assert.Equal(#3/5/2024#, Analysed.LabSubmissionDate)
        ' The recipe's first position now points at the analysed feed.
        Assert.Equal(NewID, FarmDB_Get_Recipe("Lact 1").FeedID(0))
    End Sub

    <Fact>
    Public Sub The_farm_value_beside_an_imported_protein_fraction_DCAD_or_uNDF_is_the_feeds_own()
        ProgramStart.Start()
        Build_Farm("Lab Farm Values", {12, 6, 2})
        ' The silage's own values are read before any import, for comparison.
        Dim Silage As clsFeed = FarmDB_Get_Feed(Farm(Farm.FeedIDs(0)))
        Dim XML_File = IO.Path.Combine(DataFolder, "analyses.xml")
        ' Protein fractions are tagged A1, A2, B1, B2 and C; A2 is the feed's B1 pool.
        IO.File.WriteAllText(XML_File, "<JALNENEX_Cattle_Feeds><Feed><Identifier>Silage</Identifier>" &
            "<Prt_A2_kd>9</Prt_A2_kd><Prt_A2_ID>3</Prt_A2_ID></Feed></JALNENEX_Cattle_Feeds>")
        ' Vals(0) is the kd tag and Vals(1) the ID tag, in file order.
        Dim Vals = ImportFeedData_JALNENEX_Format(XML_File).Analyses.Single.Vals

        ' The value shown beside an imported tag must be the farm feed's current value for the
        ' mapped field, here its B1 kd.
        Assert.Equal(CObj(Silage.Prot_B1_kd), GetFeedValFromTag_JALNENEX_Format(Silage.ID, Vals(0).Component))
        Assert.Equal(CObj(Silage.Prot_B1_ID), GetFeedValFromTag_JALNENEX_Format(Silage.ID, Vals(1).Component))

        IO.File.WriteAllText(XML_File, "<JALNENEX_Cattle_Feeds><Feed><Identifier>Silage</Identifier>" &
            "<Inputted_DCAD1>250</Inputted_DCAD1><Inputted_DCAD2>120</Inputted_DCAD2></Feed></JALNENEX_Cattle_Feeds>")
        Vals = ImportFeedData_JALNENEX_Format(XML_File).Analyses.Single.Vals

        ' The two DCAD tags map to the feed's two inputted DCAD fields.
        Assert.Equal(CObj(Silage.Inputted_DCAD1), GetFeedValFromTag_JALNENEX_Format(Silage.ID, Vals(0).Component))
        Assert.Equal(CObj(Silage.Inputted_DCAD2), GetFeedValFromTag_JALNENEX_Format(Silage.ID, Vals(1).Component))

        ' The second format names the feed in Desc_1 and gives each value in a Value attribute.
        IO.File.WriteAllText(XML_File, "<Report><Sample_Data><Desc_1 Value=""Silage""/><uNDF Value=""12""/></Sample_Data></Report>")
        Dim Std = ImportFeedData_Standard_Format(XML_File).Analyses.Single.Vals.Single

        ' uNDF must map to the feed's own uNDF.
        Assert.Equal(CObj(Silage.uNDF), GetFeedValFromTag_Standard_Format(Silage.ID, Std.Component))
    End Sub

    <Fact>
    Public Sub A_malformed_lab_file_can_be_written_again_after_its_import_fails()
        ProgramStart.Start()
        Dim XML_File = IO.Path.Combine(DataFolder, "broken analyses.xml")
        ' The DM element is never closed, so the file is not well-formed XML.
        IO.File.WriteAllText(XML_File, "<JALNENEX_Cattle_Feeds><Feed><Identifier>Silage</Identifier><DM>33</Feed></JALNENEX_Cattle_Feeds>")
        Assert.ThrowsAny(Of Exception)(Function() ImportFeedData_JALNENEX_Format(XML_File))
        ' Sample_Data is never closed. This file is not well-formed either.
        IO.File.WriteAllText(XML_File, "<Report><Sample_Data><Desc_1 Value=""Silage""/></Report>")
        Assert.ThrowsAny(Of Exception)(Function() ImportFeedData_Standard_Format(XML_File))

        ' The lab's corrected file is saved over the broken one and read.
        IO.File.WriteAllText(XML_File, "<JALNENEX_Cattle_Feeds><Feed><Identifier>Silage</Identifier><DM>33</DM></Feed></JALNENEX_Cattle_Feeds>")
        ' The corrected file yields a single value, DM as 33.
        Assert.Equal(33.0F, ImportFeedData_JALNENEX_Format(XML_File).Analyses.Single.Vals.Single.Value)
    End Sub

    <Fact>
    Public Sub A_farm_feed_saved_to_a_new_feedbank_is_listed_there_with_its_values()
        ProgramStart.Start()
        Build_Farm("To Feedbank", {12, 6, 2})
        ' The new feedbank starts empty, so afterwards the listing can hold only the transferred
        ' feed.
        Create_Feedbank("Herd Feeds")
        Dim Meal = Farm(Farm.FeedIDs(2))
        Assert.Equal("OK", Action__Transfer_Feeds("Farm", "Herd Feeds.jalnenex_feedbank", {Meal.Name}.ToList, {Meal.Source}.ToList,
                                                  {Meal.SourceID}.ToList, {Meal.Mill_ID}.ToList, Action_Caller.Feedbank_Manager_Screen))

        Dim Bank = Feedbanks_Folder_Path & "\Herd Feeds.jalnenex_feedbank"
        ' The feed keeps its farm ID in the feedbank.
        Assert.Equal({Meal.ID}, Get_Feeds_List_From_Feedbank(Bank, Feedbanks_PWD).Select(Function(F) F.ID))
        Dim Saved As clsFeed = Get_Feed_From_Feedbank(Bank, Feedbanks_PWD, Meal.Name, Meal.Source, Meal.SourceID, Meal.Mill_ID)
        Dim OnFarm As clsFeed = FarmDB_Get_Feed(Meal)
        Assert.Equal(OnFarm.FeedType, Saved.FeedType)
        Assert.Equal(OnFarm.CP, Saved.CP)
        Assert.Equal(OnFarm.Lys, Saved.Lys)
        Assert.Equal(OnFarm.P, Saved.P)
        Assert.Equal(OnFarm.WorkingPrice, Saved.WorkingPrice)
        ' A tag typed on the feedbank grid is kept as typed.
        Action__Edit_Feed("Herd Feeds.jalnenex_feedbank", Meal.Name, Meal.Source, Meal.SourceID, Meal.Mill_ID, "TAG_ID", "", "007", Action_Caller.Feedbank_Manager_Screen)
        Assert.Equal("007", CType(Get_Feed_From_Feedbank(Bank, Feedbanks_PWD, Meal.Name, Meal.Source, Meal.SourceID, Meal.Mill_ID), clsFeed).TAG_ID)
    End Sub

    <Fact>
    Public Sub A_farm_feed_tag_and_lab_sample_id_made_of_digits_are_kept_as_typed_in_the_feed_and_its_mix()
        ProgramStart.Start()
        Build_Farm("Digit IDs", {12, 6, 2})
        Dim Meal = Farm(Farm.FeedIDs(2))
        ' The transfer returns the new mix's farm ID. The last two flags are passed as the
        ' composites screen passes them.
        Dim MixID = Action__Transfer_Feed_To_Farm(New clsComposite("Digit Mix", JALNENEX.Cattle.Professional.My.MySettings.Default.UserID, "C060606", DefaultMillID), Action_Caller.Composites_Screen, False, True)
        Dim Mix As clsComposite = FarmDB_Get_Composite(Farm(MixID), Nothing)
        ' The mix is given the meal alone, at an amount of 1.
        Action__Edit_Farm_Composite(Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID, New ArrayList({FarmDB_Get_Feed(Meal)}), New List(Of Single)({1}), "", Action_Caller.Composites_Screen)

        Action__Edit_Feed("Farm", Meal.Name, Meal.Source, Meal.SourceID, Meal.Mill_ID, "TAG_ID", "", "007", Action_Caller.Feeds_Screen)
        ' 123456789012 is beyond the Int32 range, so this text must not pass through an integer.
        Action__Edit_Feed("Farm", Meal.Name, Meal.Source, Meal.SourceID, Meal.Mill_ID, "LabSampleID", "", "123456789012", Action_Caller.Feeds_Screen)

        Dim OnFarm As clsFeed = FarmDB_Get_Feed(Farm(Meal.ID))
        Assert.Equal("007", OnFarm.TAG_ID)
        Assert.Equal("123456789012", OnFarm.LabSampleID)
        ' The mix holds its own copy of the meal, and that copy must show both edits too.
        Dim InMix = CType(FarmDB_Get_Composite(Farm(MixID), Nothing).Feeds(0), clsFeed)
        Assert.Equal("007", InMix.TAG_ID)
        Assert.Equal("123456789012", InMix.LabSampleID)
    End Sub

    <Fact>
    Public Sub A_lab_date_or_editor_edit_on_a_farm_feed_stamps_the_edit_and_not_the_price_date()
        ProgramStart.Start()
        Dim Path = Build_Farm("Lab Stamp", {12, 6, 2})
        Dim Meal = Farm(Farm.FeedIDs(2))
        ' Every farm feed is backdated on both stamps, so a stamp set today stands out.
        Run("UPDATE FarmFeeds SET LastUpdateDate = #01/02/2020#, Price_LastUpdateDate = #01/02/2020#")

        Action__Edit_Feed("Farm", Meal.Name, Meal.Source, Meal.SourceID, Meal.Mill_ID, "LabSubmissionDate", #1/1/1900#, #3/5/2024#, Action_Caller.Feeds_Screen)
        Action__Edit_Feed("Farm", Meal.Name, Meal.Source, Meal.SourceID, Meal.Mill_ID, "Last Edited By", Meal.LastEditedBy, "Lab Tech", Action_Caller.Feeds_Screen)
        Open_Farm(Path)

        ' The price stamp must keep the backdated value, since neither edit was a price edit.
        Assert.Equal(#1/2/2020#, Farm(Meal.ID).Price_LastUpdateDate)
        ' Only the date part is compared, because the edit stamp also carries a time of day.
        Assert.Equal(Today, Farm(Meal.ID).LastUpdateDate.Date)
        Assert.Equal("Lab Tech", Farm(Meal.ID).LastEditedBy)
    End Sub

    <Fact>
    Public Sub A_farm_mix_whose_name_has_an_apostrophe_is_saved_to_a_feedbank_with_its_feeds()
        ProgramStart.Start()
        Build_Farm("Mix To Feedbank", {12, 6, 2})
        Create_Feedbank("Mix Feeds")
        ' The apostrophe in the mix name is where quoting in stored text matters.
        Dim MixID = Action__Transfer_Feed_To_Farm(New clsComposite("Farmer's Mix", JALNENEX.Cattle.Professional.My.MySettings.Default.UserID, "C030303", DefaultMillID), Action_Caller.Composites_Screen, False, True)
        Dim Mix As clsComposite = FarmDB_Get_Composite(Farm(MixID), Nothing)
        ' The mix is silage and meal at amounts 7 and 3.
        Action__Edit_Farm_Composite(Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID, New ArrayList({FarmDB_Get_Feed(Farm(Farm.FeedIDs(0))), FarmDB_Get_Feed(Farm(Farm.FeedIDs(2)))}), New List(Of Single)({7, 3}), "", Action_Caller.Composites_Screen)
        ' The mix is read again because Mix still holds the state from before the edit.
        Mix = FarmDB_Get_Composite(Farm(MixID), Nothing)
        Assert.Equal("OK", Action__Transfer_Feeds("Farm", "Mix Feeds.jalnenex_feedbank", {Mix.Name}.ToList, {Mix.Source}.ToList,
                                                  {Mix.SourceID}.ToList, {Mix.Mill_ID}.ToList, Action_Caller.Feedbank_Manager_Screen))

        Dim Saved As clsComposite = Get_Feed_From_Feedbank(Feedbanks_Folder_Path & "\Mix Feeds.jalnenex_feedbank", Feedbanks_PWD, Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID)
        ' The feedbank copy keeps the mix's feeds in their order.
        Assert.Equal({Mix.FeedID(0), Mix.FeedID(1)}, {Saved.FeedID(0), Saved.FeedID(1)})
        ' Its CP must match the farm mix's to 3 decimals.
        Assert.Equal(Mix.CP, Saved.CP, 3)
    End Sub

    <Fact>
    Public Sub A_farm_mix_whose_feed_lacks_its_row_of_type_and_lab_values_is_still_read_with_its_feeds()
        ProgramStart.Start()
        Build_Farm("Mix Missing Row", {12, 6, 2})
        Dim MixID = Action__Transfer_Feed_To_Farm(New clsComposite("Short Mix", JALNENEX.Cattle.Professional.My.MySettings.Default.UserID, "C080808", DefaultMillID), Action_Caller.Composites_Screen, False, True)
        Dim Mix As clsComposite = FarmDB_Get_Composite(Farm(MixID), Nothing)
        Dim Silage As clsFeed = FarmDB_Get_Feed(Farm(Farm.FeedIDs(0))), Meal As clsFeed = FarmDB_Get_Feed(Farm(Farm.FeedIDs(2)))
        Action__Edit_Farm_Composite(Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID, New ArrayList({Silage, Meal}), New List(Of Single)({7, 3}), "", Action_Caller.Composites_Screen)
        ' Meal.Name contains no quote, so plain concatenation gives valid SQL here. The statement
        ' removes only the meal's row for this mix.
        Run("DELETE FROM CompositeFeedData1 WHERE CompositeName = 'Short Mix' AND FeedName = '" & Meal.Name & "'")

        Mix = FarmDB_Get_Composite(Farm(MixID), Nothing)

        Assert.Equal({Silage.ID, Meal.ID}, {Mix.FeedID(0), Mix.FeedID(1)})
        ' The meal's values are still found for the mix, equal to the farm feed's CP.
        Assert.Equal(Meal.CP, CType(Mix.Feeds(1), clsFeed).CP)

        ' A mix lacking its own row of default amounts and optimizer limits is read too.
        Run("DELETE FROM Default_Opt_and_Amounts WHERE FeedName = 'Short Mix'")
        Dim Again As clsComposite = FarmDB_Get_Composite(Farm(MixID), Nothing)
        Assert.Equal({Silage.ID, Meal.ID}, {Again.FeedID(0), Again.FeedID(1)})
    End Sub

    <Fact>
    Public Sub A_mix_inside_a_priced_mix_keeps_its_own_price_in_the_feedbank()
        ProgramStart.Start()
        Build_Farm("Inner Mix", {12, 6, 2})
        Create_Feedbank("Inner Mixes")
        Dim User = JALNENEX.Cattle.Professional.My.MySettings.Default.UserID
        Dim InnerID = Action__Transfer_Feed_To_Farm(New clsComposite("Inner", User, "C040404", DefaultMillID), Action_Caller.Composites_Screen, False, True)
        Dim OuterID = Action__Transfer_Feed_To_Farm(New clsComposite("Outer", User, "C050505", DefaultMillID), Action_Caller.Composites_Screen, False, True)
        Dim Inner As clsComposite = FarmDB_Get_Composite(Farm(InnerID), Nothing), Meal As clsFeed = FarmDB_Get_Feed(Farm(Farm.FeedIDs(2)))
        Action__Edit_Farm_Composite(Inner.Name, Inner.Source, Inner.SourceID, Inner.Mill_ID, New ArrayList({FarmDB_Get_Feed(Farm(Farm.FeedIDs(0))), FarmDB_Get_Feed(Farm(Farm.FeedIDs(1)))}), New List(Of Single)({5, 5}), "", Action_Caller.Composites_Screen)
        ' The inner mix is read again so its price reflects its new feeds.
        Inner = FarmDB_Get_Composite(Farm(InnerID), Nothing)
        Dim Outer As clsComposite = FarmDB_Get_Composite(Farm(OuterID), Nothing)
        Action__Edit_Farm_Composite(Outer.Name, Outer.Source, Outer.SourceID, Outer.Mill_ID, New ArrayList({Inner, Meal}), New List(Of Single)({5, 5}), "", Action_Caller.Composites_Screen)
        ' The outer mix gets a working price of its own, not one derived from its feeds.
        Action__Edit_Feed("Farm", Outer.Name, Outer.Source, Outer.SourceID, Outer.Mill_ID, "Independent Working Price", False, True, Action_Caller.Mixes_Screen)
        Assert.Equal("OK", Action__Transfer_Feeds("Farm", "Inner Mixes.jalnenex_feedbank", {Outer.Name}.ToList, {Outer.Source}.ToList,
                                                  {Outer.SourceID}.ToList, {Outer.Mill_ID}.ToList, Action_Caller.Feedbank_Manager_Screen))

        Dim Saved As clsComposite = Get_Feed_From_Feedbank(Feedbanks_Folder_Path & "\Inner Mixes.jalnenex_feedbank", Feedbanks_PWD, Outer.Name, Outer.Source, Outer.SourceID, Outer.Mill_ID)
        ' The two prices must differ at 2 decimals. Otherwise the next assertion could not tell
        ' the inner mix's price from the meal's.
        Assert.NotEqual(Inner.WorkingPrice, Meal.WorkingPrice, 2)
        ' Inside the saved outer mix, the inner mix still carries its own price.
        Assert.Equal(Inner.WorkingPrice, CType(Saved.Feeds(0), clsComposite).WorkingPrice, 2)
    End Sub

    <Fact>
    Public Sub Farm_feeds_grid_shows_a_mix_whose_later_feed_is_password_protected_as_protected()
        ProgramStart.Start()
        Build_Farm("Guarded Mix", {12, 6, 2})
        Dim S = JALNENEX.Cattle.Professional.My.MySettings.Default
        ' The mix has no password of its own; its second feed has one the user has not entered.
        Dim Meal = Farm(Farm.FeedIDs(2))
        ' The meal gets a password. The old value is empty, and the new one is stored as the hash
        ' from GetFeedPasswordHash.
        Action__Set_Feed_Password(Meal.Name, Meal.Source, Meal.SourceID, Meal.Mill_ID, "", GetFeedPasswordHash("spelt"), Action_Caller.Farm_Feeds_Screen)
        Dim MixID = Action__Transfer_Feed_To_Farm(New clsComposite("Guarded", S.UserID, "C070707", DefaultMillID), Action_Caller.Composites_Screen, False, True)
        Dim Mix As clsComposite = FarmDB_Get_Composite(Farm(MixID), Nothing)
        ' The protected meal is the mix's second feed, after the unprotected silage.
        Action__Edit_Farm_Composite(Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID, New ArrayList({FarmDB_Get_Feed(Farm(Farm.FeedIDs(0))), FarmDB_Get_Feed(Farm(Meal.ID))}), New List(Of Single)({5, 5}), "", Action_Caller.Composites_Screen)
        ' The Feeds screen opened on its expanded grid of mixes.
        S.FarmFeeds_View_Option_Simple = False : S.FarmFeeds_FeedType = "Composite"
        Try
            ' The main form's click handler is invoked by name, as a menu click would run it.
            ScreenHelpers.Run(MainForm, "mnuBtnFeeds_Click", Nothing, EventArgs.Empty)
            Dim Sh = Farm_Feeds_Screen.fpFeeds_Expanded.ActiveSheet
            ' Grid rows carry the feed ID in their Tag. Single requires exactly one row for the
            ' mix.
            Dim Row = Enumerable.Range(0, Sh.RowCount).Single(Function(r) CStr(Sh.Rows(r).Tag) = MixID)
            ' Neither its edit nor its print button is offered.
            Assert.True(Sh.Cells(Row, 1).Locked)
            Assert.True(Sh.Cells(Row, 2).Locked)
        Finally
            ' The two view settings are set back to the simple view of non-mix feeds, and the
            ' screen is closed.
            S.FarmFeeds_View_Option_Simple = True : S.FarmFeeds_FeedType = "Non-Composite"
            Close_Screen(Farm_Feeds_Screen)
        End Try
    End Sub

    <Fact>
    Public Sub Farm_feeds_grid_keeps_a_refused_optimizer_minimum_and_turns_a_dStarch_typed_for_a_feed_without_starch_into_its_rate()
        ProgramStart.Start()
        Build_Farm("Min Above Max", {12, 6, 2})
        Dim S = JALNENEX.Cattle.Professional.My.MySettings.Default
        Dim ID = Farm.FeedIDs(0), Fd = Farm(ID)
        ' Each call reads the stored minimum afresh from the farm database.
        Dim Stored = Function() FarmDB_Get_Singleton_Feed(Farm(ID), Nothing).LDC_Opt_Min
        Dim Before = Stored()
        ' The starch is set to 0 first, so the silage has no starch when dStarch is typed later.
        Action__Edit_Feed("Farm", Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID, "Starch (%DM)", FarmDB_Get_Singleton_Feed(Fd, Nothing).Starch, 0, Action_Caller.Feeds_Screen)
        S.FarmFeeds_View_Option_Simple = False
        Try
            ScreenHelpers.Run(MainForm, "mnuBtnFeeds_Click", Nothing, EventArgs.Empty)
            ' curScreen is set to the Farm Feeds screen before cells are typed into its grid.
            curScreen = "Farm Feeds"
            Dim fp = Farm_Feeds_Screen.fpFeeds_Expanded, Sh = fp.ActiveSheet
            Dim Row = Enumerable.Range(0, Sh.RowCount).Single(Function(r) CStr(Sh.Rows(r).Tag) = ID)
            Dim Col = Function(Tag As String) Enumerable.Range(0, Sh.ColumnCount).Single(Function(c) CStr(Sh.Columns(c).Tag) = Tag)
            fp.ActiveSheet = fp.Sheets.Cast(Of FarPoint.Win.Spread.SheetView).Single(Function(x) x.SheetName = "Opt. Defaults")
            Sh = fp.ActiveSheet
            Dim MinCol = Col("LDC Opt. Min (kg)")
            ' A minimum typed above the maximum beside it is refused, and the grid shows the old one.
            Dim Seen = With_Modals(Sub() Type_In(fp, Row, MinCol, CStr(CSng(Sh.Cells(Row, MinCol + 1).Value) + 5)))
            Assert.Equal(1, Seen.Count)
            ' The cell must show the old minimum again.
            Assert.Equal(Before, CSng(Sh.Cells(Row, MinCol).Value))
            ' The stored minimum must be unchanged too.
            Assert.Equal(Before, Stored())
            fp.ActiveSheet = fp.Sheets(0)
            Sh = fp.ActiveSheet
            ' 18.13 % digested in 2 hours is a kd of about 10 %/hr, whatever the starch amount.
            With_Modals(Sub() Type_In(fp, Row, Col("dStarch2 (%Starch)"), "18.13"))
            ' The figures match first-order digestion, 100·(1 − e^(−kd·t/100)). With kd 10 and t
            ' 2, 1 − e^(−0.2) ≈ 0.1813 gives 18.13. The check rounds to one decimal.
            Assert.Equal(10, FarmDB_Get_Singleton_Feed(Farm(ID), Nothing).CHO_B1_kd, 1)
            Assert.Equal(10, CSng(Sh.Cells(Row, Col("CHO-B1 kd (%/hr)")).Value), 1)
            ' The same edit in the feed's Edit dialog: 75.34 % in 7 hours is a kd of about 20 %/hr.
            ' A kd of 10 typed there first shows 50.34 % in 7 hours.
            Dim Shown_dStarch7 As Single
            ' Clicking column 1 of the row runs the grid's button handler. The function below
            ' handles the modal that opens and returns True only for the Edit Feed dialog.
            With_Modals(Sub() ScreenHelpers.Run(Farm_Feeds_Screen, "fpFeeds_Expanded_ButtonClicked", fp, Cell_Event(Row, 1)),
                        Function(G)
                            If Not TypeOf G Is frmEditFeed Then Return False
                            Dim E = CType(G, frmEditFeed), ES = E.fpFeed.Sheets(0)
                            ' Rows of the dialog's grid are found by Tag, and their values sit in
                            ' column 2.
                            Dim R = Function(Tag As String) Enumerable.Range(0, ES.RowCount).First(Function(k) CStr(ES.Rows(k).Tag) = Tag)
                            Type_In(E.fpFeed, R("CHO-B1 kd (%/hr)"), 2, "10")
                            ' This is the dStarch7 the dialog derives from kd 10 (1 − e^(−0.7) ≈
                            ' 0.5034), read before it is overwritten.
                            Shown_dStarch7 = CSng(ES.Cells(R("dStarch7"), 2).Value)
                            Type_In(E.fpFeed, R("dStarch7"), 2, "75.34")
                            ' OK commits the dialog's edits to the feed.
                            E.btnOK.PerformClick()
                            Return True
                        End Function)
            Assert.Equal(50.34, Shown_dStarch7, 1)
            ' 75.34 at 7 hours gives 1 − e^(−1.4) ≈ 0.7534, so the stored kd must be 20.
            Assert.Equal(20, FarmDB_Get_Singleton_Feed(Farm(ID), Nothing).CHO_B1_kd, 1)
        Finally
            S.FarmFeeds_View_Option_Simple = True
            Close_Screen(Farm_Feeds_Screen)
        End Try
    End Sub

    <Fact>
    Public Sub Farm_overview_hides_the_pregnancy_and_calving_rows_of_a_growing_group()
        ' No ProgramStart call here. New_Farm sets up the farm this test uses.
        New_Farm("Steer Farm")
        Assert.Equal("OK", Action__Create_Location("Pen"))
        Assert.Equal("OK", Action__Create_Cattle("Pen", "Steers", "Growing/Finishing"))
        ' The tree handler is run by name, as the toolbar button would run it.
        ScreenHelpers.Run(MainForm, "tbtnTree_Click", MainForm, EventArgs.Empty)
        Dim Tree As frmFarmOverview = FarmTree
        Try
            ' "Steers" is searched for among the children of the selected node. Single throws
            ' unless exactly one child has that text.
            Tree.tvFarm.SelectedNode = Tree.tvFarm.SelectedNode.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(N) N.Text = "Steers")
            Dim S = Tree.fpData.ActiveSheet
            ' Shown finds the first row tagged with the given name and returns whether it is
            ' visible. First throws if no row carries that tag.
            Dim Shown = Function(Tag As String) S.Rows(Enumerable.Range(0, S.RowCount).First(Function(i) CStr(S.Rows(i).Tag) = Tag)).Visible
            Assert.False(Shown("Days Pregnant"))
            Assert.False(Shown("Days Since Calving"))
        Finally
            ' The overview is closed even when an assertion fails.
            Close_Screen(Tree)
        End Try
    End Sub

End Class

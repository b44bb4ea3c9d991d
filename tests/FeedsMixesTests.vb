Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle.Professional.My

''' <summary>
''' Farm feeds, composites, mixes and the feed pricing analysis, run through the actions and
''' functions the Feeds, Mixes and Feed Pricing screens call, on a farm made by Action__Create_Farm
''' with feeds from the shipped feedbank.
''' </summary>
Public Class FeedsMixesTests
    Implements IDisposable

    ''' <summary>
    ''' File name of the feedbank that Bring transfers from, and that the transfer-branches test
    ''' uses again to bring a feed back with overwrite.
    ''' </summary>
    Private Const Bank As String = "JALNENEX Feeds.jalnenex_feedbank"

    ''' <summary>A Feeds screen left open is closed after each test.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit builds a fresh instance for each test and calls Dispose afterwards. This closes
        ' the Feeds screen between tests, so each On_Feeds_Screen call opens its own.
        Close_Screen(Farm_Feeds_Screen)
    End Sub

    ''' <summary>A new farm (the name keeps farms of one run apart) with the user set as at sign-in.</summary>
    Private Shared Sub NewFarm(Name As String)
        ' Start runs before the farm is created so the program's shared state exists. UserID then
        ' comes from settings as at sign-in, because NewMix, the copy and the rename stamp their
        ' feeds with it.
        ProgramStart.Start()
        UserID = MySettings.Default.UserID
        ' Anything but "OK" fails here, so no later step runs against a farm that was not made.
        Assert.Equal("OK", Action__Create_Farm(Name))
    End Sub

    ''' <summary>A shipped feed brought to the farm as the feedbank grid's transfer button does.</summary>
    Private Shared Function Bring(Name As String, SourceID As String) As clsFeed
        ' Returns the farm ID of the transferred feed. Farm(ID) finds its entry on the open farm,
        ' and FarmDB_Get_Singleton_Feed reads the stored record, so callers compare against what
        ' the database holds.
        Dim ID = Action__Transfer_Feed(Bank, "Farm", Name, "JALNENEX", SourceID, "JALNENEX", Action_Caller.Farm_Feeds_Screen, False, True)
        Return FarmDB_Get_Singleton_Feed(Farm(ID), Nothing)
    End Function

    ''' <summary>A new, empty mix made as the Create Mix buttons make one.</summary>
    Private Shared Function NewMix(Name As String) As String
        ' Every mix from NewMix gets the same fixed SourceID. A second mix in one test is
        ' therefore built directly with another SourceID, as the Outer mixes are.
        Return Action__Transfer_Feed_To_Farm(New clsComposite(Name, UserID, "C010101", DefaultMillID), Action_Caller.Composites_Screen, False, True)
    End Function

    ''' <summary>
    ''' Reads the composite from the database rather than the in-memory farm, so assertions see what
    ''' the edit actions saved.
    ''' </summary>
    Private Shared Function Stored(ID As String) As clsComposite
        Return FarmDB_Get_Composite(Farm(ID), Nothing)
    End Function

    ''' <summary>
    ''' Replaces the composite's feed list and dry-matter amounts while keeping its name, source,
    ''' SourceID and mill. The amounts are relative: {6, 4} is stored as 60 % and 40 % of DM, and
    ''' {5, 3, 2} as 50, 30 and 20. Fds may hold composites as well as feeds (see the Outer mixes).
    ''' </summary>
    Private Shared Sub SetDM(CompID As String, Fds As Object(), DMAmts As Single())
        Dim C = Stored(CompID)
        Action__Edit_Farm_Composite(C.Name, C.Source, C.SourceID, C.Mill_ID, New ArrayList(Fds), New List(Of Single)(DMAmts), "", Action_Caller.Composites_Screen)
    End Sub

    <Fact>
    Public Sub Farm_feeds_job_a_feedbank_feed_is_brought_in_copied_and_its_edits_reach_farm_and_database()
        NewFarm("Feeds Job")
        Dim Org = Bring("Corn Silage", "JAL001")
        Assert.Contains(Org.ID, Farm.FeedIDs)
        ' The Feeds screen edits a copy the user owns.
        Action__Copy_Feed("Farm", Org.Name, Org.Source, Org.SourceID, Org.Mill_ID, "My Silage", UserID, Org.SourceID, Org.Mill_ID, Action_Caller.Farm_Feeds_Screen, True)
        ' The copy is found through the ID built from its new name and the user's source, with the
        ' original's SourceID and mill.
        Dim CopyID = GetFeedID("My Silage", UserID, Org.SourceID, Org.Mill_ID)

        ' Prices are edited in display units per ton; RetrievePerTon turns the typed value back
        ' into the stored unit for the comparison below.
        Dim NewPrice = DisplayPerTon(Org.WorkingPrice) + 20
        ' Each edit passes the field's old value next to the new one; CP goes up by exactly 1 so
        ' the stored copy can be checked to three places.
        Action__Edit_Feed("Farm", "My Silage", UserID, Org.SourceID, Org.Mill_ID, "CP (%DM)", Org.CP, Org.CP + 1, Action_Caller.Farm_Feeds_Screen, 1)
        Action__Edit_Feed("Farm", "My Silage", UserID, Org.SourceID, Org.Mill_ID, "Working Price", DisplayPerTon(Org.WorkingPrice), NewPrice, Action_Caller.Feeds_Screen)

        Dim Copy = FarmDB_Get_Singleton_Feed(Farm(CopyID), Nothing)
        Assert.Equal(Org.CP + 1, Copy.CP, 3)
        Assert.Equal(RetrievePerTon(NewPrice), Copy.WorkingPrice, 2)
        ' The farm's in-memory entry must agree with the database record after the edit.
        Assert.Equal(Copy.WorkingPrice, Farm(CopyID).WorkingPrice, 2)
        ' DM was never edited, so it still matches the original.
        Assert.Equal(Org.DM, Copy.DM, 3)
        ' The original stays as it came from the feedbank.
        Dim After = FarmDB_Get_Singleton_Feed(Farm(Org.ID), Nothing)
        Assert.Equal(Org.CP, After.CP, 3)
        Assert.Equal(Org.WorkingPrice, After.WorkingPrice, 2)
    End Sub

    ''' <summary>A new farm holding Corn Silage, with the Feeds screen opened from the main window's menu at a user's size.</summary>
    Private Shared Function On_Feeds_Screen(FarmName As String) As clsFeed
        ' Unlike NewFarm, this goes through New_Farm and checks no result, then sets UserID the
        ' same way.
        New_Farm(FarmName)
        UserID = MySettings.Default.UserID
        Dim F = Bring("Corn Silage", "JAL001")
        ' Calls the main window's menu handler as a click would, which opens Farm_Feeds_Screen.
        Run(MainForm, "mnuBtnFeeds_Click", Nothing, EventArgs.Empty)
        ' A fixed size gives the width checks a known form width: 1400 wide here.
        Farm_Feeds_Screen.Size = New Drawing.Size(1400, 800)
        Return F
    End Function

    ''' <summary>The row of the farm feeds grid that shows a feed, or -1.</summary>
    Private Shared Function Grid_Row(ID As String) As Integer
        Dim S = Farm_Feeds_Screen.fpFeeds_Simple.Sheets(0)
        ' Column 4 of the first sheet holds the feed ID. The first matching row is returned, and
        ' DefaultIfEmpty turns no match into -1.
        Return Enumerable.Range(0, S.RowCount).Where(Function(r) S.Cells(r, 4).Text = ID).DefaultIfEmpty(-1).First
    End Function

    <Fact>
    Public Sub Feeds_screen_opens_the_feedbank_grid_beside_the_farm_feeds()
        ' With this setting on, the Feeds screen opens with its feedbank panel shown.
        MySettings.Default.FarmFeeds_Import_Feeds_Open = True
        On_Feeds_Screen("Feedbank Panel")
        Dim FF = Farm_Feeds_Screen
        ' The feedbank grid must take at least a third of the form: 1400 \ 3 = 466 pixels or more.
        Assert.InRange(FF.fpFeedbankFeeds.Width, FF.Width \ 3, FF.Width)
    End Sub

    <Fact>
    Public Sub Feeds_screen_copy_shows_the_copy_in_the_farm_feeds_grid()
        Dim F = On_Feeds_Screen("Copy On Screen")
        ' The copy button's sub-items carry feed IDs in their Tag. First throws if the screen
        ' offered no entry for F.
        Dim Item = Farm_Feeds_Screen.tbtnCopyFeed.SubItems.Cast(Of DevComponents.DotNetBar.BaseItem).First(Function(x) CStr(x.Tag) = F.ID)
        ' The new name is typed into the name prompt.
        With_Modals(Sub() Run(Item, "PerformClick"),
                    Function(G)
                        ' The handler returns False for any modal without a text box, so only the
                        ' name prompt gets the new name and OK.
                        Dim T = G.Controls.OfType(Of TextBox).FirstOrDefault
                        If T Is Nothing Then Return False
                        T.Text = "Silage Copy"
                        G.Controls.OfType(Of Button).First(Function(x) x.Text = "OK").PerformClick()
                        Return True
                    End Function)
        ' A row index of 0 or more means the renamed copy, under the user's source, is listed in
        ' the grid.
        Assert.True(Grid_Row(GetFeedID("Silage Copy", UserID, F.SourceID, F.Mill_ID)) >= 0)
    End Sub

    <Fact>
    Public Sub Feeds_screen_offers_a_feedbank_feed_for_editing()
        Dim F = On_Feeds_Screen("Editable Feeds")
        ' Column 1 of the feed's row is left unlocked, so the feedbank feed can be edited in
        ' place.
        Assert.False(Farm_Feeds_Screen.fpFeeds_Simple.Sheets(0).Cells(Grid_Row(F.ID), 1).Locked)
    End Sub

    <Fact>
    Public Sub Feeds_screen_keeps_the_saved_feed_type_and_a_typed_price_per_ton()
        ' The Mix type picked before (saved as "Composite") is shown again.
        MySettings.Default.FarmFeeds_FeedType = "Composite"
        Try
            On_Feeds_Screen("Kept Feed Type")
            ' Opening the screen leaves the saved value as "Composite" while the combo box shows
            ' it as "Mix".
            Assert.Equal("Composite", MySettings.Default.FarmFeeds_FeedType)
            Assert.Equal("Mix", Farm_Feeds_Screen.cboFeedType.Text)
        Finally
            ' Restores the default type and closes the screen, so the next On_Feeds_Screen starts
            ' fresh.
            MySettings.Default.FarmFeeds_FeedType = "Non-Composite"
            Close_Screen(Farm_Feeds_Screen)
        End Try
        ' A price typed per 100 lb: the row's record holds the per-ton price that was saved.
        Dim F = On_Feeds_Screen("Price Per 100")
        ' Non-metric units make the price column per 100 lb; SetUp_Feeds rebuilds the grid in
        ' those units.
        MySettings.Default.Metric = False
        Try
            Dim FF = Farm_Feeds_Screen
            FF.SetUp_Feeds()
            Dim Row = Grid_Row(F.ID)
            ' Column 12 takes the price. 12.5 per 100 lb is 20 times that per 2000 lb ton, 250,
            ' which is the per-ton value checked below.
            With_Modals(Sub() Type_In(FF.fpFeeds_Simple, Row, 12, "12.5"))
            Dim Saved = FarmDB_Get_Singleton_Feed(Farm(F.ID), Nothing).WorkingPrice
            Assert.Equal(RetrievePerTon(250), Saved, 2)
            ' The screen's private list of row records is indexed by grid row, so Row picks the
            ' record for F; it must hold the saved price too.
            Assert.Equal(Saved, CType(Field(FF, "Feeds_Simple_Feeds"), List(Of Fd))(Row).WorkingPrice, 2)
        Finally
            MySettings.Default.Metric = True
        End Try
    End Sub

    <Fact>
    Public Sub Edit_feed_dialog_keeps_a_typed_value()
        Dim F = On_Feeds_Screen("Edit CP")
        Dim FF = Farm_Feeds_Screen, Row = Grid_Row(F.ID)
        ' CellClickEventArgs has no public constructor, so it is made through its non-public one
        ' with the row and column 1. This selects the row before its button is clicked.
        Run(FF, "fpFeeds_Simple_CellClick", FF.fpFeeds_Simple, Activator.CreateInstance(GetType(CellClickEventArgs), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {Row, 1, False, False}, Nothing))
        ' The cell button opens frmEditFeed as a modal form.
        With_Modals(Sub() Run(FF, "fpFeeds_Simple_ButtonClicked", FF.fpFeeds_Simple, Cell_Event(Row, 1)),
                    Function(G)
                        If Not TypeOf G Is frmEditFeed Then Return False
                        Dim E = CType(G, frmEditFeed), S = E.fpFeed.Sheets(0)
                        ' The editor's CP row is found by its Tag; column 2 holds the editable
                        ' value.
                        Type_In(E.fpFeed, Enumerable.Range(0, S.RowCount).First(Function(r) CStr(S.Rows(r).Tag) = "CP"), 2, "47.5")
                        E.btnOK.PerformClick()
                        Return True
                    End Function)
        ' The typed 47.5 must reach the stored feed after OK.
        Assert.Equal(47.5, FarmDB_Get_Singleton_Feed(Farm(F.ID), Nothing).CP, 3)
    End Sub

    <Fact>
    Public Sub Edit_feed_dialog_shows_rup_and_rdp_of_cp_for_a_feed_without_protein()
        New_Farm("No Protein")
        UserID = MySettings.Default.UserID
        ' Limestone is brought in as the feed with no protein; its CP of 0 is asserted below.
        Dim F = Bring("Limestone", "JAL007")
        Run(MainForm, "mnuBtnFeeds_Click", Nothing, EventArgs.Empty)
        Dim FF = Farm_Feeds_Screen, Row = Grid_Row(F.ID), Shown As New Dictionary(Of String, Single)
        Run(FF, "fpFeeds_Simple_CellClick", FF.fpFeeds_Simple, Activator.CreateInstance(GetType(CellClickEventArgs), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {Row, 1, False, False}, Nothing))
        With_Modals(Sub() Run(FF, "fpFeeds_Simple_ButtonClicked", FF.fpFeeds_Simple, Cell_Event(Row, 1)),
                    Function(G)
                        If Not TypeOf G Is frmEditFeed Then Return False
                        Dim S = CType(G, frmEditFeed).fpFeed.Sheets(0)
                        For r = 0 To S.RowCount - 1
                            ' Collects the values shown in column 2 for the two rows tagged RUP_CP
                            ' and RDP_CP.
                            If {"RUP_CP", "RDP_CP"}.Contains(CStr(S.Rows(r).Tag)) Then Shown(CStr(S.Rows(r).Tag)) = CSng(S.Cells(r, 2).Value)
                        Next
                        ' The dialog is closed without OK, so nothing is saved; only the displayed
                        ' values are checked.
                        G.Close()
                        Return True
                    End Function)
        Assert.Equal(0.0F, F.CP)
        Assert.Equal(0.0F, Shown("RUP_CP"))
        ' With CP at 0, the dialog shows RUP as 0 % and RDP as 100 % of CP.
        Assert.Equal(100.0F, Shown("RDP_CP"))
    End Sub

    <Fact>
    Public Sub Composites_job_a_composite_takes_its_profile_by_dm_share_and_its_price_by_as_fed_share()
        NewFarm("Composites Job")
        Dim A = Bring("Corn Silage", "JAL001"), B = Bring("Soybean Meal 48 Solvent", "JAL006")
        Dim CompID = NewMix("Blend")
        ' 6 and 4 kg of DM become DM shares of 60 % and 40 %.
        SetDM(CompID, {A, B}, {6, 4})

        Dim C = Stored(CompID)
        Assert.True(Farm(CompID).IsComposite)
        Assert.Equal({A.ID, B.ID}, {C.FeedID(0), C.FeedID(1)})
        Assert.Equal(60, C.DMper(0), 3)
        Assert.Equal(40, C.DMper(1), 3)
        ' Nutrients are averaged by DM share: CP = 0.6 × A.CP + 0.4 × B.CP.
        Assert.Equal(0.6 * A.CP + 0.4 * B.CP, C.CP, 3)
        Assert.Equal(0.6 * A.NDF + 0.4 * B.NDF, C.NDF, 3)
        ' As-fed amounts are DM amounts over the DM fraction. For example, 6 kg DM of a feed at 35
        ' % DM is 6 / 0.35 ≈ 17.1 kg as fed.
        Dim AFa = 6 / (A.DM / 100), AFb = 4 / (B.DM / 100)
        ' The composite's DM % is its 10 kg of DM over its total as-fed kg, times 100.
        Assert.Equal(10 / (AFa + AFb) * 100, C.DM, 2)
        ' Price is averaged by as-fed weight, so WorkingPrice is per unit as fed.
        Assert.Equal((AFa * A.WorkingPrice + AFb * B.WorkingPrice) / (AFa + AFb), C.WorkingPrice, 2)
    End Sub

    <Fact>
    Public Sub Composites_screen_saves_the_amounts_of_a_mix_that_holds_no_feed()
        NewFarm("Empty Mix")
        ' The farm holds a feed, but the mix is left with none.
        Bring("Corn Silage", "JAL001")
        Dim CompID = NewMix("Empty")
        Dim Screen As New frmComposites
        Try
            Screen.SetUp(CompID)
            ' Save Changes on either basis: the total as-fed amount is 0.
            Assert.True(Screen.EditComposite_DMamts())
            Assert.True(Screen.EditComposite_AFamts())
            Assert.Equal(0D, Screen.nudAFAmt.Value)
        Finally
            Close_Screen(Screen)
        End Try
    End Sub

    <Fact>
    Public Sub Composites_screen_keeps_the_clicked_feed_when_the_feeds_grid_header_is_clicked()
        NewFarm("Header Click")
        Dim A = Bring("Corn Silage", "JAL001")
        Dim CompID = NewMix("Clicked")
        SetDM(CompID, {A}, {5})
        Dim Screen As New frmComposites
        Try
            Screen.SetUp(CompID)
            For Each Row In {0, -1}
                ' Row 0 is clicked first, then the header at row -1. The last constructor argument
                ' is True only for the header click.
                Run(Screen, "fpCompFeeds_CellClick", Screen.fpCompFeeds, Activator.CreateInstance(GetType(CellClickEventArgs), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {Row, 1, False, Row < 0}, Nothing))
            Next
            ' The header click must leave the private selFeedID on the feed picked from row 0.
            Assert.Equal(A.ID, Field(Screen, "selFeedID"))
        Finally
            Close_Screen(Screen)
        End Try
    End Sub

    <Fact>
    Public Sub Mix_analysis_report_of_a_mix_that_holds_no_feed_shows_its_tables()
        NewFarm("Empty Mix Report")
        Dim CompID = NewMix("Empty")
        ' The report opens as an MDI child of the main window; Last picks the one just shown.
        Composite_Analysis_Report(Stored(CompID), 2, False, False, 1000, "", "", True, True, False)
        Dim X = MainForm.MdiChildren.OfType(Of frmReport)().Last()
        ' The window is closed first; its Doc is still read afterwards for the table checks.
        Close_Screen(X)
        Dim T = X.Doc.Body.Children.OfType(Of C1.C1Preview.RenderTable)().ToList()
        ' The feed table with its message, then the four analysis tables.
        Assert.Equal(5, T.Count)
        ' Row 2, column 0 of the feed table holds the resource text for a mix with no feeds.
        Assert.Equal(RM.GetString("NO CONSTITUENT FEEDS"), T(0).Cells(2, 0).Text)
    End Sub

    <Fact>
    Public Sub Mixes_screens_analysis_report_of_a_mix_that_holds_no_feed_shows_its_tables()
        NewFarm("Empty Mix Tab")
        Dim Screen As New frmMixes(0)
        Try
            ' The same report is drawn into the Mixes screen's own Doc instead of a separate
            ' window.
            Screen.Show_Mix_Analysis_Report(Stored(NewMix("Empty")), 2, False, False, 1000, "", "", True, True, False)
            Dim T = Screen.Doc.Body.Children.OfType(Of C1.C1Preview.RenderTable)().ToList()
            Assert.Equal(5, T.Count)
            Assert.Equal(RM.GetString("NO CONSTITUENT FEEDS"), T(0).Cells(2, 0).Text)
        Finally
            Close_Screen(Screen)
        End Try
    End Sub

    <Fact>
    Public Sub Mixes_screen_lists_a_feedbank_feed_whose_mill_id_is_empty()
        NewFarm("Empty Mill ID")
        Dim F = Bring("Corn Silage", "JAL001")
        Create_Feedbank("Empty Mill IDs")
        ' The farm's feed is copied into the new feedbank, so that file holds this one feed.
        Assert.Equal("OK", Action__Transfer_Feeds("Farm", "Empty Mill IDs.jalnenex_feedbank", {F.Name}.ToList, {F.Source}.ToList, {F.SourceID}.ToList, {F.Mill_ID}.ToList, Action_Caller.Feedbank_Manager_Screen))
        ' The feedbank's copy loses its mill ID, through the program's own OleDb classes.
        Dim OleDb = GetType(frmMixes).Assembly
        ' The OleDb types are looked up in the assembly that holds frmMixes and used late-bound
        ' through Object. The connection string joins the provider, the feedbank's path and its
        ' password.
        Dim CN As Object = Activator.CreateInstance(OleDb.GetType("System.Data.OleDb.OleDbConnection"), DB_Provider & "Data Source=" & Feedbanks_Folder_Path & "\Empty Mill IDs.jalnenex_feedbank;Jet OLEDB:Database Password=" & Feedbanks_PWD)
        CN.Open()
        ' With no WHERE clause, every feed in the file loses its mill ID, which here is just F.
        Activator.CreateInstance(OleDb.GetType("System.Data.OleDb.OleDbCommand"), "UPDATE Feeds SET Mill_ID = NULL", CN).ExecuteNonQuery()
        CN.Close()
        MySettings.Default.ActiveFeedbanks.Add("Empty Mill IDs")
        ' The feedbank is added to the active list, then Get_Active_Feedbanks reloads that list so
        ' the screen can offer it.
        Get_Active_Feedbanks()
        Dim Screen As New frmMixes(0)
        Try
            ' With_Modals returns the titles of any modal forms raised. An empty list means
            ' loading the feeds showed no message.
            Dim Titles = With_Modals(Sub()
                                         Screen.SetUp_Feedbanks_List()
                                         Screen.SetUp_Feedbank_Feeds()
                                         Screen.cboSearchIn.SelectedItem = "Empty Mill IDs"
                                         Screen.Get_Feedbank_Feeds()
                                     End Sub)
            Assert.Empty(Titles)
            Assert.True(Screen.txtSearchFor.Enabled)
            Dim S = Screen.fpFeedbankFeeds.Sheets(0)
            ' F's name must appear in some cell of the feedbank grid.
            Assert.Contains(F.Name, Enumerable.Range(0, S.RowCount).SelectMany(Function(r) Enumerable.Range(0, S.ColumnCount).Select(Function(c) S.Cells(r, c).Text)))
        Finally
            Close_Screen(Screen)
            ' Removed in Finally so later tests do not load this feedbank.
            MySettings.Default.ActiveFeedbanks.Remove("Empty Mill IDs")
            Get_Active_Feedbanks()
        End Try
    End Sub

    <Fact>
    Public Sub Mixes_job_amounts_set_on_the_mixes_screen_give_the_saved_mix_and_its_outputs()
        NewFarm("Mixes Job")
        Dim A = Bring("Corn Silage", "JAL001"), B = Bring("Barley Grain Rolled", "JAL005")
        Dim MixID = NewMix("Ration Mix")
        ' Feeds are picked one at a time: the first takes 100%, a later one joins at 0.
        For Each F In {A, B}
            Dim M = Stored(MixID), Parts As New ArrayList, Factors As New List(Of Single)
            ' Decompose fills Parts and Factors with the mix's current feeds and their shares
            ' scaled to 100.
            M.Decompose(100, Parts, Factors)
            ' After Add, Parts.Count is 1 only for the first pick, so the first feed takes 100 and
            ' the second joins at 0.
            Parts.Add(F) : Factors.Add(If(Parts.Count = 1, 100, 0))
            Action__Edit_Farm_Composite(M.Name, M.Source, M.SourceID, M.Mill_ID, Parts, Factors, "", Action_Caller.Mixes_Screen, True, True)
        Next
        Assert.Equal({100.0F, 0.0F}, {Stored(MixID).DMper(0), Stored(MixID).DMper(1)})

        ' The amounts typed into the grid (kg DM), then Save Changes.
        Dim Mix = Stored(MixID)
        Dim AFa = 300 / (A.DM / 100), AFb = 700 / (B.DM / 100)
        ' 300 and 700 kg DM for a 1000 kg DM batch; AFa + AFb is the matching as-fed total.
        Mix.SetFeeds_DM(New List(Of String) From {A.ID, B.ID}, New List(Of Single) From {300, 700}, 1000, AFa + AFb)
        ' A copy of the mix is passed to the save action.
        Action__Edit_Farm_Composite(New clsComposite(Mix), "", Action_Caller.Mixes_Screen, True, True)
        ' Stores the batch size of 1000 and the DM basis for the mix, read back at the end.
        FarmDB_Set_Mixes_Screen_Values(MixID, 1000, True, "")

        Dim Saved = Stored(MixID)
        ' 300 of 1000 kg DM is 30 %.
        Assert.Equal(30, Saved.DMper(0), 3)
        Assert.Equal(AFa / (AFa + AFb) * 100, Saved.AFper(0), 3)
        Assert.NotEmpty(Saved.MixOutputs)
        ' The mix DM % is 1000 kg DM over the as-fed total, times 100.
        Assert.Equal(1000 / (AFa + AFb) * 100, Get_Mix_Output_Value_DM("DM", Saved), 2)
        Assert.Equal(0.3 * A.CP + 0.7 * B.CP, Get_Mix_Output_Value_DM("CP", Saved), 3)
        ' As-fed CP is each feed's DM CP weighted by its DM kg, over the as-fed kg.
        Assert.Equal((300 * A.CP + 700 * B.CP) / (AFa + AFb), Get_Mix_Output_Value_AsFed("CP", Saved), 3)
        ' The price output is the as-fed-weighted price, in display units per ton.
        Assert.Equal(DisplayPerTon((AFa * A.WorkingPrice + AFb * B.WorkingPrice) / (AFa + AFb)), Get_Mix_Output_Value_DM("Price", Saved), 2)
        Dim Batch As Integer, DMBasis As Boolean, Float As String = ""
        ' Batch, DMBasis and Float are filled by reference.
        FarmDB_Get_Mixes_Screen_Values(MixID, Batch, DMBasis, Float)
        Assert.Equal(1000, Batch)
        Assert.True(DMBasis)
    End Sub

    <Fact>
    Public Sub A_mix_with_a_fractional_output_limit_is_saved_where_the_decimal_mark_is_a_comma()
        NewFarm("Comma Mix")
        Dim Outputs = Create_Default_Mix_Outputs(), First = Outputs(0)
        ' The changed element is written back into the list, so the new limit holds whether list
        ' elements are copied or shared.
        First.MinVal = 1.5F : Outputs(0) = First
        Dim Mix As New clsComposite("Comma Mix", UserID, "C060606", DefaultMillID) With {.MixOutputs = Outputs}
        Dim Prior = Threading.Thread.CurrentThread.CurrentCulture, ID As String
        ' de-DE writes 1.5 as "1,5". Saving under it checks that the stored limit reads back as
        ' 1.5; the prior culture is restored in Finally.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ID = Action__Transfer_Feed_To_Farm(Mix, Action_Caller.Composites_Screen, False, True)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Prior
        End Try
        Assert.Equal(1.5F, Stored(ID).MixOutputs(0).MinVal)
    End Sub

    <Fact>
    Public Sub Feed_pricing_analysis_recovers_prices_that_follow_a_nutrient_exactly()
        NewFarm("Pricing Job")
        Dim Fds = {Bring("Corn Silage", "JAL001"), Bring("Alfalfa Hay Mid Maturity", "JAL002"),
                   Bring("Corn Grain Ground", "JAL004"), Bring("Soybean Meal 48 Solvent", "JAL006")}
        ' Each price per ton of DM is set to 50 + 10 x CP, so the fit must give that line back.
        For Each F In Fds
            ' Stored prices are per ton as fed, so the DM price 50 + 10 × CP is scaled by DM/100.
            ' For example, CP 8 at 35 % DM gives 130 × 0.35 = 45.5.
            Action__Edit_Feed("Farm", F.Name, F.Source, F.SourceID, F.Mill_ID, "Working Price", DisplayPerTon(F.WorkingPrice), DisplayPerTon((50 + 10 * F.CP) * F.DM / 100), Action_Caller.Feeds_Screen)
        Next
        ' Builds one entry per farm feed with CP as the only nutrient, so four entries are
        ' expected.
        Dim FPAFeeds = CreateFPAFeedsFromclsFeeds(Nothing, New List(Of String) From {"CP"}, Nothing, False)
        Assert.Equal(Fds.Length, FPAFeeds.Count)
        Dim FPA As New clsFPA(FPAFeeds, "WorkingPrice_DM", New List(Of String) From {"CP"})
        Assert.False(FPA.RegressionFailed)
        ' Parameters(0) is the intercept (50) and Parameters(1) the CP slope (10); an exact line
        ' gives an R² of 1.
        Assert.Equal(50, FPA.Parameters(0), 1)
        Assert.Equal(10, FPA.Parameters(1), 2)
        Assert.Equal(1, FPA.RSquared, 4)
        For i = 0 To Fds.Length - 1
            ' Predicted over supplied price is 100 % for every feed lying on the line.
            Assert.Equal(100, FPA.PredOverSuppDepValuesDM(i), 1)
        Next

        ' One price off the line and the first feed taken twice: the standard error divides by
        ' the observations less the two fitted parameters, and the tied pair gets two ranks.
        Dim Off = DisplayPerTon((50 + 10 * Fds(1).CP) * Fds(1).DM / 100)
        ' Feed 1's price is raised 20 % above the line, so the fit is no longer exact.
        Action__Edit_Feed("Farm", Fds(1).Name, Fds(1).Source, Fds(1).SourceID, Fds(1).Mill_ID, "Working Price", Off, Off * 1.2, Action_Caller.Feeds_Screen)
        FPAFeeds = CreateFPAFeedsFromclsFeeds(Nothing, New List(Of String) From {"CP"}, Nothing, False)
        ' Appends the first entry again, giving 5 observations.
        FPAFeeds.Add(CreateFPAFeedsFromclsFeeds(Nothing, New List(Of String) From {"CP"}, Nothing, False)(0))
        FPA = New clsFPA(FPAFeeds, "WorkingPrice_DM", New List(Of String) From {"CP"})
        Assert.False(FPA.RegressionFailed)
        ' Standard error = sqrt(sum of squared residuals / (5 − 2)), with two parameters fitted.
        Assert.Equal(Math.Sqrt(FPA.PredMinusSuppDepValuesDM.Sum(Function(D) D * D) / (5 - 2)), FPA.StandardError, 6)
        ' Each rank from 1 to 5 is used once, even though entries 0 and 4 are identical.
        Assert.Equal(New Integer() {1, 2, 3, 4, 5}, FPAFeeds.Select(Function(F) F.FeedRank).OrderBy(Function(R) R).ToArray)
    End Sub

    <Fact>
    Public Sub Edits_renames_and_inner_mixes_carry_into_the_composites_that_hold_them()
        NewFarm("Carry Through")
        Dim A = Bring("Corn Silage", "JAL001"), B = Bring("Soybean Meal 48 Solvent", "JAL006")
        Dim CompID = NewMix("Carry Blend")
        SetDM(CompID, {A, B}, {5, 5})

        ' A price edit on the Feeds screen moves the composite's computed price.
        Action__Edit_Feed("Farm", A.Name, A.Source, A.SourceID, A.Mill_ID, "Working Price", DisplayPerTon(A.WorkingPrice), DisplayPerTon(A.WorkingPrice) + 100, Action_Caller.Feeds_Screen)
        ' NewA is the edited price in stored units: A's display price plus 100, converted back.
        Dim C = Stored(CompID), NewA = RetrievePerTon(DisplayPerTon(A.WorkingPrice) + 100)
        ' The composite's stored copy of feed A carries the new price.
        Assert.Equal(NewA, CType(C.Feeds(0), clsFeed).WorkingPrice, 2)
        ' The composite price is recomputed from as-fed shares using A's new price.
        Assert.Equal(C.AFper(0) / 100 * NewA + C.AFper(1) / 100 * B.WorkingPrice, C.WorkingPrice, 2)

        ' Unlocking (a rename to the user's source) carries the new ID into the composite.
        Action__Rename_Feed("Farm", A.Name, A.Source, A.SourceID, A.Mill_ID, "Silage-B", UserID, A.SourceID, A.Mill_ID, Action_Caller.Farm_Feeds_Screen, True, True)
        Dim NewID = GetFeedID("Silage_B", UserID, A.SourceID, A.Mill_ID)
        ' After the rename, the farm lists the new ID and no longer the old one.
        Assert.Contains(NewID, Farm.FeedIDs)
        Assert.DoesNotContain(A.ID, Farm.FeedIDs)
        C = Stored(CompID)
        ' The composite now points at the renamed feed and keeps its 50 % DM share.
        Assert.Equal({NewID, B.ID}, {C.FeedID(0), C.FeedID(1)})
        Assert.Equal(50, C.DMper(0), 3)

        ' A mix inside another mix: the outer one follows a later change of the inner one.
        Dim D = Bring("Corn Grain Ground", "JAL004")
        ' The outer mix gets its own SourceID, apart from the one NewMix gives the inner mix.
        Dim OuterID = Action__Transfer_Feed_To_Farm(New clsComposite("Outer", UserID, "C020202", DefaultMillID), Action_Caller.Composites_Screen, False, True)
        ' The outer mix holds the inner composite and feed D at 50/50 DM.
        SetDM(OuterID, {Stored(CompID), D}, {5, 5})
        ' The inner mix is reweighted to 9:1 after the outer mix already holds it.
        SetDM(CompID, {Stored(CompID).Feeds(0), B}, {9, 1})
        Dim Inner = Stored(CompID), Outer = Stored(OuterID)
        Assert.Equal(0.9 * CType(Inner.Feeds(0), clsFeed).CP + 0.1 * B.CP, Inner.CP, 3)
        ' The outer mix's stored copy of the inner mix shows the inner mix's new CP.
        Assert.Equal(Inner.CP, CType(Outer.Feeds(0), clsComposite).CP, 3)
        ' So the outer CP is 0.5 × the new inner CP + 0.5 × D's CP.
        Assert.Equal(0.5 * Inner.CP + 0.5 * D.CP, Outer.CP, 3)
    End Sub

    <Fact>
    Public Sub Deleting_a_mix_keeps_its_feed_rows_while_a_mix_of_another_mill_holds_it()
        NewFarm("Delete Inner Mix")
        Dim A = Bring("Corn Silage", "JAL001"), B = Bring("Soybean Meal 48 Solvent", "JAL006")
        Dim InnerID = NewMix("Inner Blend")
        SetDM(InnerID, {A, B}, {5, 5})
        ' The outer mix is set in a different mill, "Mill 2".
        Dim OuterID = Action__Transfer_Feed_To_Farm(New clsComposite("Outer", UserID, "C020202", "Mill 2"), Action_Caller.Composites_Screen, False, True)
        SetDM(OuterID, {Stored(InnerID), A}, {5, 5})
        Dim Inner = Stored(InnerID)
        ' Deletes the inner mix while the outer mix still lists it.
        Action__Delete_Feed("Farm", Inner.Name, Inner.Source, Inner.SourceID, Inner.Mill_ID, Action_Caller.Composites_Screen)
        ' The outer mix still lists it, so the rows of its own feeds stay.
        Dim Count As Object = Activator.CreateInstance(GetType(frmMixes).Assembly.GetType("System.Data.OleDb.OleDbCommand"), "SELECT COUNT(*) FROM CompositeFeeds WHERE CompositeName = 'Inner Blend'", Sim_CN)
        Assert.Equal(2, CInt(Count.ExecuteScalar()))
    End Sub

    <Fact>
    Public Sub Removing_or_reordering_mix_feeds_keeps_each_share_and_an_own_price_stays_put()
        NewFarm("Remove Feed")
        Dim A = Bring("Corn Silage", "JAL001"), B = Bring("Corn Grain Ground", "JAL004"), D = Bring("Soybean Meal 48 Solvent", "JAL006")
        Dim CompID = NewMix("Three Way")
        ' 5, 3 and 2 give DM shares of 50 %, 30 % and 20 %.
        SetDM(CompID, {A, B, D}, {5, 3, 2})

        ' The Remove Feeds path: decompose, drop the feed, store what is left.
        Dim C = Stored(CompID), Parts As New ArrayList, Shares As New List(Of Single)
        C.Decompose(100, Parts, Shares)
        ' Index 1 is confirmed to be B before it is dropped from both lists.
        Assert.Equal(B.ID, C.FeedID(1))
        ' Removing the same index from Parts and Shares keeps feeds and shares paired.
        Parts.RemoveAt(1) : Shares.RemoveAt(1)
        Action__Edit_Farm_Composite(C.Name, C.Source, C.SourceID, C.Mill_ID, Parts, Shares, "", Action_Caller.Composites_Screen)
        C = Stored(CompID)
        Assert.Equal(2, C.Feeds.Count)
        Assert.Equal({A.ID, D.ID}, {C.FeedID(0), C.FeedID(1)})
        Assert.Equal(100, C.DMper(0) + C.DMper(1), 3)
        ' The remaining 50 and 20 are rescaled to 100: 50 / 70 ≈ 71.43 %.
        Assert.Equal(5 / 7 * 100, C.DMper(0), 3)

        ' Reorder Mix Feeds, then Save Changes: each feed keeps its own share.
        C.ReOrderFeeds(New List(Of String) From {D.ID, A.ID}, New List(Of Integer) From {0, 1})
        Action__Edit_Farm_Composite(New clsComposite(C), "", Action_Caller.Mixes_Screen, True, True)
        C = Stored(CompID)
        Assert.Equal({D.ID, A.ID}, {C.FeedID(0), C.FeedID(1)})
        Assert.Equal(2 / 7 * 100, C.DMper(0), 3)

        ' A price typed for the mix (Feeds or Mixes screen) makes it independent of its feeds' prices.
        Action__Edit_Feed("Farm", C.Name, C.Source, C.SourceID, C.Mill_ID, "Independent Working Price", False, True, Action_Caller.Mixes_Screen)
        Action__Edit_Feed("Farm", C.Name, C.Source, C.SourceID, C.Mill_ID, "Working Price", DisplayPerTon(C.WorkingPrice), 333, Action_Caller.Mixes_Screen)
        ' Doubling D's price afterwards must leave the mix at the typed 333.
        Action__Edit_Feed("Farm", D.Name, D.Source, D.SourceID, D.Mill_ID, "Working Price", DisplayPerTon(D.WorkingPrice), DisplayPerTon(D.WorkingPrice) * 2, Action_Caller.Feeds_Screen)
        C = Stored(CompID)
        Assert.True(C.IndependentWorkingPrice)
        Assert.Equal(RetrievePerTon(333), C.WorkingPrice, 2)
    End Sub

    <Fact>
    Public Sub Transfer_and_delete_branches_keep_one_copy_of_a_feed()
        NewFarm("Transfer Branches")
        ' Brought again, the feed keeps the feedbank's source beside the user's own copy.
        Bring("Corn Silage", "JAL001")
        ' The second Bring of the same feed returns A, the entry checked from here on.
        Dim A = Bring("Corn Silage", "JAL001")
        ' The feed count after both transfers; the later steps must not change it.
        Dim Count = Farm.Feeds.Count
        ' Counts database rows of every feed type that carry A's ID; F is late-bound, hence
        ' CStr(F.ID).
        Dim OnFarm = Function() FarmDB_Get_Feeds_By_FeedType("ALL").Cast(Of Object).Count(Function(F) CStr(F.ID) = A.ID)
        ' Bringing an edited feed again with overwrite puts the feedbank's values back in its place.
        Action__Edit_Feed("Farm", A.Name, A.Source, A.SourceID, A.Mill_ID, "Working Price", DisplayPerTon(A.WorkingPrice), DisplayPerTon(A.WorkingPrice) + 50, Action_Caller.Feeds_Screen)
        ' An overwrite transfer returns the same ID and restores the feedbank price, in both the
        ' database and the farm entry.
        Assert.Equal(A.ID, Action__Transfer_Feed(Bank, "Farm", A.Name, A.Source, A.SourceID, A.Mill_ID, Action_Caller.Farm_Feeds_Screen, True, True))
        Assert.Equal(Count, Farm.Feeds.Count)
        Assert.Equal(1, OnFarm())
        Assert.Equal(A.WorkingPrice, FarmDB_Get_Singleton_Feed(Farm(A.ID), Nothing).WorkingPrice, 2)
        Assert.Equal(A.WorkingPrice, Farm(A.ID).WorkingPrice, 2)
        ' The import screen without overwrite leaves the feed; anything but a feed is refused.
        Assert.Equal("CANCEL", Action__Transfer_Feed_To_Farm(New clsFeed(A), Action_Caller.Import_CPM_Screen, False))
        ' A plain string is refused with "NOT A FEED", and the feed count stays the same.
        Assert.Equal("NOT A FEED", Action__Transfer_Feed_To_Farm("Corn Silage", Action_Caller.Farm_Feeds_Screen))
        Assert.Equal(Count, Farm.Feeds.Count)

        ' Deleting removes A from the farm list and from the database.
        Action__Delete_Feed("Farm", A.Name, A.Source, A.SourceID, A.Mill_ID, Action_Caller.Farm_Feeds_Screen)
        Assert.DoesNotContain(A.ID, Farm.FeedIDs)
        Assert.Equal(0, OnFarm())
    End Sub


End Class

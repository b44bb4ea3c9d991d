Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports JALNENEX.Cattle.Professional.My

''' <summary>
''' The recipes and mixes screens as a user drives them in a main window that is really shown:
''' the Add/Remove Feeds dialog, the Adv. Optimizer tab, the magnifier on an output row, the
''' Reorder Mix Feeds dialog, the mixes screen's grids and the Window menu; and the Feed Pricing
''' screen's opening and print.
''' </summary>
Public Class RecipesMixesScreenTests

    ''' <summary>
    ''' These names must match feeds in the shipped feedbank exactly. Their order fixes the order of
    ''' the returned IDs, so IDs(0), IDs(1) and IDs(2) below are Corn Silage, the hay and the
    ''' soybean meal in that order.
    ''' </summary>
    Private Shared ReadOnly Feeds() As String = {"Corn Silage", "Alfalfa Hay Mid Maturity", "Soybean Meal 48 Solvent"}

    ' A new farm with three feeds brought in from the shipped feedbank.
    Private Shared Function New_Farm_With_Feeds(Farm_Name As String) As List(Of String)
        New_Farm(Farm_Name)
        Dim IDs As New List(Of String)
        For Each N In Feeds
            ' The feedbank is read again for each name. Find returns Nothing when no feed has this
            ' exact name, and the next line would then throw on F.Name.
            Dim F = Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\JALNENEX Feeds.jalnenex_feedbank", Feedbanks_PWD).Find(Function(x) x.Name = N)
            ' The string returned by the transfer is kept as the feed's farm ID. Later code passes
            ' it to Farm(ID) to fetch the feed record.
            IDs.Add(Action__Transfer_Feed("JALNENEX Feeds", "Farm", F.Name, F.Source, F.SourceID, F.Mill_ID, Action_Caller.Feeds_Screen))
        Next
        ' The IDs are in the same order as Feeds, so the recipe rows and typed amounts line up
        ' with them by index.
        Return IDs
    End Function

    ' Such a farm with one lactating group fed recipe R1 of the three feeds, and a second recipe R2.
    Private Shared Function New_Recipe_Farm(Farm_Name As String) As List(Of String)
        ' Each Action__ call below returns "OK" on success. Asserting it makes a failed setup stop
        ' here rather than show up later as a confusing screen failure.
        Dim IDs = New_Farm_With_Feeds(Farm_Name)
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        Assert.Equal("OK", Action__Create_Recipe("R1", ""))
        ' R2 is created but never assigned or given feeds. It is only something to switch to and
        ' back from on the recipes screen.
        Assert.Equal("OK", Action__Create_Recipe("R2", ""))
        Assert.Equal("OK", Action__Assign_Recipe("R1", "Barn", "Cows"))
        For Each ID In IDs
            ' FarmDB_Get_Feed(Farm(ID)) turns each stored ID into the feed object the recipe
            ' takes, so R1's rows follow the Feeds order.
            Assert.Equal("OK", Action__Add_Recipe_Feed("R1", FarmDB_Get_Feed(Farm(ID))))
        Next
        Return IDs
    End Function

    ' Runs Body with a main window really shown, as after the licence check: a second frmMain
    ' whose Load (User-ID prompt and licence check) is taken out of its own event list stands in
    ' for the started one, which is put back afterwards.
    Private Shared Sub With_Main_Shown(Body As System.Action)
        ' The main form in use is kept so it can be restored in the Finally block, whatever Body
        ' does.
        Dim Started = MainForm
        MainForm = New frmMain
        ' The first non-public static field of Form whose name contains "load" is read as the key
        ' under which Load handlers are stored in the component's event list.
        Dim Key = GetType(Form).GetFields(BindingFlags.Static Or BindingFlags.NonPublic).First(Function(f) f.Name.ToLower.Contains("load")).GetValue(Nothing)
        ' Events is a protected property of Component, so reflection is needed to reach the new
        ' form's EventHandlerList.
        Dim Events = CType(GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(MainForm), EventHandlerList)
        ' Removing the delegate stored under the key drops every Load handler at once. It must
        ' happen before Show, which raises Load.
        Events.RemoveHandler(Key, Events(Key))
        ' A fixed size makes every run lay out its MDI children in the same client area.
        MainForm.Size = New Drawing.Size(1200, 900)
        MainForm.Show()
        Try
            Body()
        Finally
            ' Each MDI child is closed through Close_Screen before the main form is disposed.
            ' Screens left open by Body therefore do not outlive their parent.
            For Each F In MainForm.MdiChildren
                Close_Screen(F)
            Next
            MainForm.Dispose()
            MainForm = Started
        End Try
    End Sub

    ' The recipes screen opened on the group, DM amounts (kg) typed into its ration grid.
    Private Shared Function Open_Recipes(IDs As List(Of String)) As frmRecipes
        ' The first argument is empty and the location and group name the group. The screen opens
        ' as an MDI child of the shown main form.
        Show_Recipes_Screen("", "Barn", "Cows")
        ' Single throws unless exactly one recipes screen is open. This catches a second screen
        ' opened by mistake.
        Dim Screen = MainForm.MdiChildren.OfType(Of frmRecipes).Single
        For i = 0 To IDs.Count - 1
            ' Column 2 takes DM in kg, and 6 - i * 2 gives 6, 4 and 2 for rows 0, 1 and 2. So
            ' IDs(0) gets 6 kg and IDs(2) gets 2 kg.
            Type_In(Screen.fpRecipe, i, 2, CStr(6 - i * 2))
        Next
        ' Lets the grid's queued change messages run so the typed amounts reach the working ration
        ' before the screen is returned.
        Application.DoEvents()
        Return Screen
    End Function

    <Fact>
    Public Sub A_feed_unticked_in_Add_Remove_Feeds_stays_out_after_switching_recipes()
        Dim IDs = New_Recipe_Farm("Untick Farm")
        With_Main_Shown(
            Sub()
                Dim Screen = Open_Recipes(IDs)
                ' With_Modals runs the click and passes each modal form to the handler. The
                ' handler returns True only for the Add/Remove Feeds dialog it deals with.
                With_Modals(Sub() Run(Screen.cbtnAddRemoveFeeds, "PerformClick"),
                            Function(F)
                                Dim D = TryCast(F, frmAdd_Remove_Ration_Feeds)
                                If D Is Nothing Then Return False
                                ' The checked list holds simplest feed IDs, so the second feed
                                ' (the 4 kg hay) is found by GetSimplestFeedID and unticked.
                                D.clbFeeds.SetItemChecked(D.clbFeeds.Items.IndexOf(GetSimplestFeedID(IDs(1))), False)
                                D.btnOK.PerformClick()
                                Return True
                            End Function)
                ' Three feeds less the one unticked leaves two in the working recipe.
                Assert.Equal(2, Screen.workingC.Ration.Recipe.Feeds.Count)
                ' Another recipe, then back.
                Screen.cboRecipe.SelectedItem = Screen.cboRecipe.Items.Cast(Of String).First(Function(x) x.StartsWith("R2"))
                ' Selecting R1 again reloads it after R2. This is where an unticked feed could
                ' come back.
                Screen.cboRecipe.SelectedItem = "R1"
                Dim R = Screen.workingC.Ration.Recipe
                ' Compares the remaining feed IDs in their row order: the first and third feeds,
                ' with the hay gone.
                Assert.Equal({IDs(0), IDs(2)}, Enumerable.Range(0, R.Feeds.Count).Select(Function(i) R.FeedID(i)))
                ' The kept feeds keep their 6 and 2 kg DM.
                Assert.Equal(6, Screen.workingC.Ration.DMFed(IDs(0)), 3)
                ' The last argument is the number of decimal places compared, so 2 kg must match
                ' to 0.001.
                Assert.Equal(2, Screen.workingC.Ration.DMFed(IDs(2)), 3)
            End Sub)
    End Sub

    <Fact>
    Public Sub A_recipe_also_fed_to_sheep_with_sheep_off_loads_the_cattle_group_chosen()
        Dim IDs = New_Farm_With_Feeds("Fed To Farm")
        ' A location of its own is given the sheep animal type before it is created, so the fold
        ' and its ewes are sheep.
        Dim Fold As New Loc("Fold")
        Fold.AnimalType = "Lactating Sheep"
        Assert.Equal("OK", Action__Create_Location("Fold", Fold))
        Assert.Equal("OK", Action__Create_Cattle("Fold", "Ewes", "Lactating Sheep"))
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Heifers", "Lactating Dairy Cow"))
        Assert.Equal("OK", Action__Create_Recipe("R1", ""))
        ' Each entry is "location.group", split on the dot into the two arguments of the
        ' assignment.
        For Each G In {"Fold.Ewes", "Barn.Cows", "Barn.Heifers"}
            Assert.Equal("OK", Action__Assign_Recipe("R1", G.Split("."c)(0), G.Split("."c)(1)))
        Next
        For Each ID In IDs
            Assert.Equal("OK", Action__Add_Recipe_Feed("R1", FarmDB_Get_Feed(Farm(ID))))
        Next
        ' Sheep and goats are off, so only the two cattle groups are listed as fed R1.
        Dim Screen As New frmRecipes("Barn", "Cows")
        ' The screen is shown on its own, with no main window, and is closed in Finally even if an
        ' assertion fails.
        Screen.Show()
        Try
            ' Heifers comes first, so the first pick moves away from the Cows group the screen
            ' opened on, and the second pick comes back to it.
            For Each G In {"Barn.Heifers", "Barn.Cows"}
                Screen.cboFedTo.SelectedItem = G
                ' The working cattle must follow each pick. A pick mapped through a list that
                ' still counted the ewes would land on the wrong group.
                Assert.Equal(G, Screen.workingC.Location & "." & Screen.workingC.Name)
            Next
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Magnifier_on_an_output_row_opens_its_nutrient_contributions()
        Dim IDs = New_Recipe_Farm("Magnifier Farm")
        With_Main_Shown(
            Sub()
                Dim Screen = Open_Recipes(IDs)
                Dim S = Screen.fpOutputs.Sheets(0)
                ' The row is found through Get_Ration_Output_Variable of its label, not by
                ' position, so the choice holds however the outputs are ordered.
                Dim Row = Enumerable.Range(0, S.RowCount).First(Function(i) Get_Ration_Output_Variable(S.Rows(i).Label) = "CP (%)")
                Dim Magnify = Function() As frmNutrientContributions
                                  ' Invokes the private ButtonClicked handler with a cell event on
                                  ' column 0 of that row, as a click on the row's magnifier button
                                  ' would.
                                  Run(Screen, "fpOutputs_ButtonClicked", Screen.fpOutputs, Cell_Event(Row, 0))
                                  Application.DoEvents()
                                  ' The opened form is read from the screen's private _NutContribs
                                  ' field. Field returns it as Object, and it is taken as the
                                  ' declared return type.
                                  Return Field(Screen, "_NutContribs")
                              End Function
                ' It opens with a row per feed, scrolls and stays open, and closes when the recipe
                ' screen is activated again.
                Dim N = Magnify()
                Assert.True(N.Visible)
                ' One contribution row per feed in R1, so three.
                Assert.Equal(IDs.Count, N.fpNutrient.Sheets(0).RowCount)
                ' Made so small that its grid shows fewer than its feeds' rows, it is scrolled by a
                ' click on the down arrow of the grid's scroll bar.
                N.ClientSize = New Drawing.Size(464, 90)
                Application.DoEvents()
                ' The first child control of the grid's vertical scroll bar is the window that
                ' takes mouse messages.
                Dim Bar = N.fpNutrient.VerticalScrollBar.Controls(0)
                For Each Msg In {&H201, &H202}
                    ' &H201 and &H202 are the Win32 left-button down and up messages, and wParam 1
                    ' marks the left button as held. lParam packs y in the high word and x in the
                    ' low word. For a bar 17 wide and 73 high, that is (68 << 16) Or 8, a point
                    ' near the bottom arrow.
                    Run(Bar, "WndProc", Message.Create(Bar.Handle, Msg, New IntPtr(1), New IntPtr((Bar.Height - 5) << 16 Or Bar.Width \ 2)))
                    Application.DoEvents()
                Next
                Assert.False(N.IsDisposed)
                ' A TopRow of 1 means one click scrolled the grid by exactly one row.
                Assert.Equal(1, CInt(Field(N.fpNutrient.Sheets(0), "TopRow")))
                ' Activating the recipes screen again must close the contributions form. The
                ' DoEvents lets that close run.
                Screen.Activate()
                Application.DoEvents()
                Assert.True(N.IsDisposed)
                ' Or by its close box.
                N = Magnify()
                N.Close()
                Assert.True(N.IsDisposed)
                ' Closing by the close box must also clear the screen's reference, so the next
                ' magnifier click opens a new form.
                Assert.Null(Field(Screen, "_NutContribs"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Feeds_reordered_on_the_mixes_screen_are_saved_in_their_new_order()
        Dim IDs = New_Farm_With_Feeds("Reorder Farm")
        ' The user ID comes from settings so the new mix is owned by the same user the screens run
        ' as.
        UserID = MySettings.Default.UserID
        ' A mix of the three feeds, 5, 3 and 2 kg DM, made as Create Mix and the amounts make one.
        Dim MixID = Action__Transfer_Feed_To_Farm(New clsComposite("Mix A", UserID, "C010101", DefaultMillID), Action_Caller.Mixes_Screen, False, True)
        Dim M = FarmDB_Get_Composite(Farm(MixID), Nothing)
        ' The three feeds go in with 5, 3 and 2 kg DM, in IDs order.
        Action__Edit_Farm_Composite(M.Name, M.Source, M.SourceID, M.Mill_ID, New ArrayList(IDs.Select(Function(x) FarmDB_Get_Feed(Farm(x))).ToList), New List(Of Single) From {5, 3, 2}, "", Action_Caller.Mixes_Screen)
        ' The new mixes screen is chosen through a setting, so it is reset in Finally to keep it
        ' from leaking into later runs.
        MySettings.Default.Mixes_Screen_New_Version = True
        Try
            With_Main_Shown(
                Sub()
                    Show_Mixes_Screen(MixID)
                    Dim Screen = Mixes_Screen
                    ' Reorder Mix Feeds: the first feed moved down one place, then OK.
                    With_Modals(Sub() Run(Screen.tbtnReorderMixFeeds, "PerformClick"),
                                Function(F)
                                    Dim D = TryCast(F, frmReorderMixFeeds)
                                    If D Is Nothing Then Return False
                                    ' Moving index 0 down once swaps the first two feeds, so the
                                    ' order becomes IDs(1), IDs(0), IDs(2).
                                    D.lstItems.SelectedIndex = 0
                                    D.btnDown.PerformClick()
                                    D.btnOK.PerformClick()
                                    Return True
                                End Function)
                    ' The reorder must mark the mix as changed. Otherwise there would be nothing
                    ' to save.
                    Assert.True(Screen.btnSaveChanges.Enabled)
                    ' With no handler given, With_Modals only has to get through any dialogs the
                    ' save raises.
                    With_Modals(Sub() Screen.btnSaveChanges.PerformClick())
                    Dim Saved = FarmDB_Get_Composite(Farm(MixID), Nothing)
                    Assert.Equal({IDs(1), IDs(0), IDs(2)}, {Saved.FeedID(0), Saved.FeedID(1), Saved.FeedID(2)})
                    ' The 5 kg feed, now at index 1, is 5 of 10 kg, so its DM share stays 50% and
                    ' the amounts moved with their feeds.
                    Assert.Equal(50, Saved.DMper(1), 3)
                End Sub)
        Finally
            MySettings.Default.Mixes_Screen_New_Version = False
        End Try
    End Sub

    <Fact>
    Public Sub The_window_menu_lists_the_mixes_screen_while_it_is_open()
        New_Farm_With_Feeds("Window Menu Farm")
        MySettings.Default.Mixes_Screen_New_Version = True
        Try
            With_Main_Shown(
                Sub()
                    Show_Mixes_Screen("")
                    ' The Window menu entry is read while the screen is still open, before
                    ' With_Main_Shown closes it.
                    Assert.True(MainForm.mnuWin_Mixes.Visible)
                End Sub)
        Finally
            MySettings.Default.Mixes_Screen_New_Version = False
        End Try
    End Sub

    ' The mixes screen on a mix of the three feeds, in lb and MJ.
    Private Shared Sub On_Mixes_Screen_In_Pounds(Farm_Name As String, Body As Action(Of frmMixes, String))
        Dim IDs = New_Farm_With_Feeds(Farm_Name)
        UserID = MySettings.Default.UserID
        ' A new composite is brought in the same way as on the mixes screen. It is then given the
        ' three feeds at 5, 3 and 2 kg DM.
        Dim MixID = Action__Transfer_Feed_To_Farm(New clsComposite("Mix P", UserID, "C010101", DefaultMillID), Action_Caller.Mixes_Screen, False, True)
        Dim M = FarmDB_Get_Composite(Farm(MixID), Nothing)
        Action__Edit_Farm_Composite(M.Name, M.Source, M.SourceID, M.Mill_ID, New ArrayList(IDs.Select(Function(x) FarmDB_Get_Feed(Farm(x))).ToList), New List(Of Single) From {5, 3, 2}, "", Action_Caller.Mixes_Screen)
        MySettings.Default.Mixes_Screen_New_Version = True
        ' Imperial weights and MJ energy are set after the mix is made, so only the screen's
        ' display and input run in these units.
        MySettings.Default.Metric = False
        MySettings.Default.EnergyUnits = "MJ"
        Try
            With_Main_Shown(Sub()
                                Show_Mixes_Screen(MixID)
                                Body(Mixes_Screen, MixID)
                            End Sub)
        Finally
            MySettings.Default.Mixes_Screen_New_Version = False
            ' Metric units and Mcal are put back so later runs see them again.
            MySettings.Default.Metric = True
            MySettings.Default.EnergyUnits = "Mcal"
        End Try
    End Sub

    <Fact>
    Public Sub A_default_amount_typed_in_pounds_on_the_mixes_screen_is_saved_in_kg()
        On_Mixes_Screen_In_Pounds("Default Amount Farm",
            Sub(Screen, MixID)
                ' The 10 is typed into cell 0,0 of the composite data grid, with any dialog it
                ' raises passed through.
                With_Modals(Sub() Type_In(Screen.fpCompData, 0, 0, "10"))
                ' The stored default is checked against RetrieveWeight's conversion of the typed
                ' 10, so the check follows whatever factor that function applies.
                Near(RetrieveWeight(10), FarmDB_Get_Composite(Farm(MixID), Nothing).LDC_DefaultAmt)
            End Sub)
    End Sub

    <Fact>
    Public Sub An_energy_output_picked_in_the_mixes_screens_search_keeps_its_limits()
        On_Mixes_Screen_In_Pounds("Search Output Farm",
            Sub(Screen, MixID)
                ' Index of NEl_3X in the screen's private Mix outputs, handed to the search form
                ' as the row picked.
                Dim Row = CType(Field(Screen, "Mix"), clsComposite).MixOutputs.FindIndex(Function(x) x.Output = "NEl_3X")
                ' Calls the private context-menu handler for the search with no sender, which
                ' opens the search form as a modal.
                With_Modals(Sub() Run(Screen, "con_tsmSearch_MOs_Click", Nothing, EventArgs.Empty),
                            Function(F)
                                If Not TypeOf F Is frmSearchMixOutputs Then Return False
                                ' Calls the search form's Picked member with the row index, then
                                ' closes the form. The handler returns True to show it dealt with
                                ' this form.
                                Run(F, "Picked", Row)
                                F.Close()
                                Return True
                            End Function)
                Dim O = FarmDB_Get_Composite(Farm(MixID), Nothing).MixOutputs.Find(Function(x) x.Output = "NEl_3X")
                Assert.True(O.Visible)
                ' The picked energy output must come back saved visible, with its maximum
                ' unchanged at 1000, compared to one decimal place.
                Assert.Equal(1000, O.MaxVal, 1)
            End Sub)
    End Sub

    <Fact>
    Public Sub An_output_dragged_to_the_end_of_the_mixes_screens_outputs_is_saved_last_and_a_limit_typed_next_is_saved()
        On_Mixes_Screen_In_Pounds("Drag Output Farm",
            Sub(Screen, MixID)
                Dim Outs = CType(Field(Screen, "Mix"), clsComposite).MixOutputs
                Dim N = Outs.Count, First = Outs(0).Output
                ' The first output's row dropped below the last one.
                Run(Screen, "fpOutputs_RowDragMove", Screen.fpMixOutputs, New FarPoint.Win.Spread.DragMoveEventArgs)
                ' The completed-drag arguments have no public constructor, so the non-public one
                ' is called with 0 and N. That moves row 0 to position N, below the last row.
                Run(Screen, "fpOutputs_RowDragMoveCompleted", Screen.fpMixOutputs, Activator.CreateInstance(GetType(FarPoint.Win.Spread.DragMoveCompletedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {0, N}, Nothing))
                ' The first output's name must now be the last one saved.
                Assert.Equal(First, FarmDB_Get_Composite(Farm(MixID), Nothing).MixOutputs(N - 1).Output)
                Dim Row = Outs.FindIndex(Function(x) x.Output = "CP")
                ' Column 5 of the outputs grid is typed as CP's limit. The assertion below reads
                ' it back as MaxVal.
                Type_In(Screen.fpMixOutputs, Row, 5, "55")
                Assert.Equal(55, FarmDB_Get_Composite(Farm(MixID), Nothing).MixOutputs(Row).MaxVal, 2)
            End Sub)
    End Sub

    <Fact>
    Public Sub The_mixes_screens_optimizer_grid_shows_each_feeds_current_amounts_and_cost()
        On_Mixes_Screen_In_Pounds("Optimizer Tab Farm",
            Sub(Screen, MixID)
                ' Called directly to fill the optimizer grid from the mix grid.
                Screen.SetUp_Mix_Optimizer()
                Dim Mix = Screen.fpMixFeeds.ActiveSheet, Opt = Screen.fpOptFCs.ActiveSheet
                ' Working DM, working as fed and price of the Mix tab's grid.
                Assert.Equal({Mix.Cells(0, 2).Value, Mix.Cells(0, 4).Value, Mix.Cells(0, 7).Value}, {Opt.Cells(0, 3).Value, Opt.Cells(0, 4).Value, Opt.Cells(0, 7).Value})
            End Sub)
    End Sub

    <Fact>
    Public Sub Adv_Optimizer_tab_paints_its_violation_bars()
        Dim IDs = New_Recipe_Farm("Adv Opt Farm")
        ' The option as a confirmed licence sets it.
        Advanced_Optimizer = True
        Try
            With_Main_Shown(
                Sub()
                    Dim Screen = Open_Recipes(IDs)
                    ' The tab selected and painted; no trial has run, so the violation shares are NaN.
                    With_Modals(Sub()
                                    ' The tab is picked by its Tag rather than its shown text.
                                    Screen.tabGroup.SelectedTab = Screen.tabGroup.TabPages.Cast(Of TabPage).Single(Function(t) CStr(t.Tag) = "Adv. Optimizer")
                                    ' Refresh forces the paint inside With_Modals, so any dialog
                                    ' the painting raises is handled rather than blocking.
                                    Screen.Refresh()
                                End Sub)
                    ' Cell 1,0 holds a violation share. With no trial run it is NaN, and painting
                    ' it must not fail.
                    Assert.True(Double.IsNaN(CDbl(Screen.fpAdvOpt_NCs.Sheets(0).Cells(1, 0).Value)))
                    ' The screen must survive the paint, still open with the grid visible.
                    Assert.False(Screen.IsDisposed)
                    Assert.True(Screen.fpAdvOpt_NCs.Visible)
                End Sub)
        Finally
            Advanced_Optimizer = False
        End Try
    End Sub

    <Fact>
    Public Sub Feed_pricing_print_wider_than_the_page_is_split_with_each_text_whole()
        New_Farm("Pricing Print Farm")
        ' Every shipped feed, priced at 50 + 10 x CP a ton of DM.
        Dim Names As New List(Of String)
        For Each Fd In Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\JALNENEX Feeds.jalnenex_feedbank", Feedbanks_PWD)
            Dim F = FarmDB_Get_Singleton_Feed(Farm(Action__Transfer_Feed("JALNENEX Feeds", "Farm", Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID, Action_Caller.Feeds_Screen)), Nothing)
            ' The working price is set per ton as fed: (50 + 10 x CP) x DM / 100. For 20% CP and
            ' 40% DM, that is 250 x 0.4 = 100.
            Action__Edit_Feed("Farm", F.Name, F.Source, F.SourceID, F.Mill_ID, "Working Price", DisplayPerTon(F.WorkingPrice), DisplayPerTon((50 + 10 * F.CP) * F.DM / 100), Action_Caller.Feeds_Screen)
            Names.Add(F.Name)
        Next
        With_Main_Shown(
            Sub()
                Show_Feed_Pricing_Form()
                Dim S = FeedPricingAnalysisForm
                Application.DoEvents()
                ' The display type is picked by its localized text, so the index is found through
                ' RM.GetString.
                S.cboResultsDisplayType.SelectedIndex = S.cboResultsDisplayType.Items.IndexOf(RM.GetString("Both"))
                For Each N In {"SP", "NFC", "Sugar"}
                    S.clbNutrientsSelector.SetItemChecked(S.clbNutrientsSelector.Items.IndexOf(N), True)
                    ' Each nutrient is both ticked and selected, which brings the table to the 17
                    ' columns checked below.
                    S.clbNutrientsSelector.SelectedIndex = S.clbNutrientsSelector.Items.IndexOf(N)
                Next
                S.btnAnalyzeFeeds.PerformClick()
                ' The first three result columns are dry-matter prices, and their units say so.
                Dim DMUnits = " (" & MySettings.Default.CurrencyUnits & "/" & RM.GetString(If(MySettings.Default.Metric, "MT", "Ton")) & " " & RM.GetString("(dm)") & ")"
                ' Row 3 of the column header at the analysis start column holds the first result's
                ' units text.
                Assert.Equal(DMUnits, CStr(S.fpsvFeeds.ColumnHeader.Cells(3, CInt(Field(S, "FeedAnalysisStartColNum"))).Value))
                S.btnPrint.PerformClick()
                ' Printing opens the report as an MDI child of the main form.
                Dim X = MainForm.MdiChildren.OfType(Of frmReport)().Single()
                ' The 17-column table is split into parts, each led by the feed names, with the basis
                ' heading over its columns; at the resolution of the report's pictures no text of it
                ' breaks inside its cell.
                Dim T = X.Doc.Body.Children.OfType(Of C1.C1Preview.RenderTable)().Single(Function(Tb) Tb.Cols.Count = 17)
                Dim Texts = Cell_Texts(T)
                ' All three dry-matter price columns carry the units text.
                Assert.Equal(3, Texts.Where(Function(Tx) Tx = DMUnits).Count)
                ' A 1x1 bitmap gives a Graphics for measuring only. Scaling by 150/72 turns points
                ' into 150-dpi pixels.
                Dim G = Drawing.Graphics.FromImage(New Drawing.Bitmap(1, 1))
                G.PageUnit = Drawing.GraphicsUnit.Pixel
                G.ScaleTransform(150 / 72.0F, 150 / 72.0F)
                Dim Parts = 0
                For Each Pg In Drawing_Steps(X.Doc)
                    Dim Drawn As New List(Of String)
                    For Each Vals In Pg
                        ' Steps with no string give Nothing, which is never in Texts, so they are
                        ' skipped.
                        Dim Text = Vals.OfType(Of String).SingleOrDefault()
                        If Not Texts.Contains(Text) Then Continue For
                        Dim Box = Vals.OfType(Of Drawing.RectangleF).Single()
                        Dim Font = Vals.OfType(Of Drawing.Font).Single()
                        ' The text is measured wrapped to its box width, with 100000 as an
                        ' effectively unbounded height. The result is compared with its unwrapped
                        ' single-line height, and a wrap makes it taller.
                        Dim H = G.MeasureString(Text, Font, New Drawing.SizeF(Box.Width, 100000), Vals.OfType(Of Drawing.StringFormat).Single()).Height
                        Assert.True(H <= G.MeasureString(Text, Font).Height, Text & " is broken in a box " & Box.Width & " wide")
                        Drawn.Add(Text)
                    Next
                    ' A page counts as a part only when every feed name and a basis heading are
                    ' drawn on it.
                    If Names.All(Function(N) Drawn.Contains(N)) AndAlso (Drawn.Contains(RM.GetString("Dry Matter Basis")) OrElse Drawn.Contains(RM.GetString("As Fed Basis"))) Then Parts += 1
                Next
                ' The 17 columns must split into exactly two such parts.
                Assert.Equal(2, Parts)
            End Sub)
    End Sub

    <Fact>
    Public Sub Feed_pricing_screen_opens_on_the_groups_own_recipe_and_group_not_one_named_alike()
        New_Farm_With_Feeds("Pricing Names Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        ' A recipe and a group whose names begin with those of the group priced come first.
        Assert.Equal("OK", Action__Create_Recipe("R1 Dry", ""))
        Assert.Equal("OK", Action__Create_Recipe("R1", ""))
        ' Each entry is "group|recipe". Dry and Cows 2 are created before Cows, so a match on a
        ' name's start would find them first.
        For Each G In {"Dry|R1 Dry", "Cows 2|R1", "Cows|R1"}
            Dim P = G.Split("|"c)
            Assert.Equal("OK", Action__Create_Cattle("Barn", P(0), "Lactating Dairy Cow"))
            Assert.Equal("OK", Action__Assign_Recipe(P(1), "Barn", P(0)))
        Next
        With_Main_Shown(
            Sub()
                ' The Cows cattle record is passed, so the form should open on its own recipe and
                ' group.
                Show_Feed_Pricing_Form(FarmDB_Get_Cattle("Barn", "Cows"))
                Dim S = FeedPricingAnalysisForm
                Assert.Equal({"R1", "Barn.Cows"}, {S.cboRecipe.Text, S.cboFedTo.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub A_second_analyses_file_imported_while_the_import_window_is_open_is_shown_in_it()
        New_Farm("Analyses Farm")
        Dim Files = {"Hay A", "Hay B"}.Select(Function(N)
                                                  Dim P = IO.Path.Combine(DataFolder, N & ".xml")
                                                  ' Each file is the smallest lab XML the import
                                                  ' reads: a lab name and a sample description that
                                                  ' becomes the feed's name.
                                                  IO.File.WriteAllText(P, "<Lab><Lab_Name Value=""Lab""/><Sample_Data><Desc_1 Value=""" & N & """/></Sample_Data></Lab>")
                                                  Return P
                                              End Function).ToList
        With_Main_Shown(
            Sub()
                Import_Feed_Analyses(Files(0))
                ' The second import runs while the window from the first is still open.
                Import_Feed_Analyses(Files(1))
                ' The import window must now list only the second file's feed.
                Assert.Equal({"Hay B"}, IFA.cboLabFeed.Items.Cast(Of String))
            End Sub)
    End Sub

End Class

Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle.Professional.My

''' <summary>
''' The cattle and sheep/goat input screens, the herd (CSV) and CPM imports, the settings file
''' generator and the multi-group optimizer, driven through the screens' own handlers.
''' </summary>
Public Class CattleScreensTests

    ''' <summary>
    ''' Reads the group back from the farm database rather than from the in-memory farm, so tests
    ''' that compare both can tell a change that was only shown or held in memory from one that was
    ''' stored.
    ''' </summary>
    Private Shared Function Stored(Location As String, Group As String) As clsCattle
        Return New clsCattle(FarmDB_Get_Cattle(Location, Group), "N/A", True)
    End Function

    ''' <summary>
    ''' Drives the barns screen the way a user would on a brand-new farm. It adds a barn through the
    ''' name dialog and checks that the barn reaches the farm, the database and the sheet's column
    ''' header. It then deletes the barn by selecting its column and answering the confirmation, and
    ''' checks that all three are empty again.
    ''' </summary>
    <Fact>
    Public Sub Barns_screen_adds_a_new_farms_first_barn_and_deletes_it()
        New_Farm("Barns Farm")
        ' The locations screen is opened through the main window's menu handler, named as a
        ' string, rather than by clicking the menu.
        Run(MainForm, "mnuBtnLocations_Click", MainForm, EventArgs.Empty)
        Dim Screen As frmLocations = Locations_Screen
        ' The main window stays hidden, so its child screen's buttons are clicked by their Click event.
        Dim Press = Sub(Text As String) Run(Screen.Controls.OfType(Of Button).Single(Function(B) B.Text = RM.GetString(Text)), "OnClick", EventArgs.Empty)
        ' The handler answers only the dialog that has a text box, and returns False for any
        ' other, so another modal shown on the way is not mistaken for the name prompt.
        With_Modals(Sub() Press("New"),
                    Function(D)
                        If Not D.Controls.OfType(Of TextBox).Any Then Return False
                        D.Controls.OfType(Of TextBox).Single.Text = "North Barn"
                        ' Accepting through AcceptButton goes through the same path as pressing
                        ' Enter in the dialog.
                        D.AcceptButton.PerformClick()
                        Return True
                    End Function)
        ' The new barn must show up in three places, the farm's name list, the database rows and
        ' the first column header, because the screen writes to each separately.
        Assert.Equal({"North Barn"}, Farm.Location_Names)
        Assert.Equal({"North Barn"}, FarmDB_Get_Locations.Select(Function(L) L.Name))
        Assert.Equal("North Barn", Screen.fpLocations.ActiveSheet.ColumnHeader.Cells(0, 0).Text)

        ' Delete takes the barn of the selected column, once the user says Yes.
        Screen.fpLocations.ActiveSheet.SetActiveCell(1, 0)
        ' The handler is left out here, and the returned titles show that exactly one modal
        ' appeared, the confirmation, which carries the screen's own caption.
        Dim Titles = With_Modals(Sub() Press("Delete"))
        Assert.Equal({Screen.Text}, Titles)
        Assert.Empty(Farm.Location_Names)
        Assert.Empty(FarmDB_Get_Locations)
        ' With the only barn gone the sheet has no columns left, so the column was removed as well
        ' as the data.
        Assert.Equal(0, Screen.fpLocations.ActiveSheet.ColumnCount)
        Close_Screen(Screen)
    End Sub

    ''' <summary>
    ''' An edit typed on each inputs screen must reach the in-memory group and the stored row, and
    ''' the stored requirements must be worked out again from it. The sheep edit must also leave the
    ''' cattle group alone.
    ''' </summary>
    <Fact>
    Public Sub Inputs_typed_on_the_cattle_and_sheep_screens_reach_the_group_the_farm_file_and_its_requirements()
        New_Farm("Inputs Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        ' The group is captured before the edit so that the requirement ratios below have a
        ' baseline.
        Dim Before As clsCattle = Stored("Barn", "Cows")

        Show_Cattle_Screen()
        ' The screen's edit handling checks which screen is current, so the test sets the name
        ' before typing.
        curScreen = "Cattle Inputs"
        ' Adds 10 kg/day to the default yield, staying within the lactating cow's limits.
        Type_In(Cattle_Screen.fpCattleInputs, "Barn", "Cows", "Milk Production (kg/day)", CStr(Before.MilkProduction + 10))
        Close_Screen(Cattle_Screen)

        Dim After As clsCattle = Stored("Barn", "Cows")
        Assert.Equal(Before.MilkProduction + 10, Farm.Locations("Barn").Get_Group("Cows").MilkProduction)
        Assert.Equal(Before.MilkProduction + 10, After.MilkProduction)
        ' Lactation protein and energy needs scale with the milk yield at the same composition.
        Near((Before.MilkProduction + 10) / Before.MilkProduction, After.MP_Lact_Req / Before.MP_Lact_Req)
        Near((Before.MilkProduction + 10) / Before.MilkProduction, After.MEng_Lact_Req / Before.MEng_Lact_Req)
        ' The total protein need must rise too, since it includes the larger lactation share.
        Assert.True(After.MP_Total_Req > Before.MP_Total_Req)

        ' A sheep group lives in a barn/lot of a sheep animal type and is edited on its own screen.
        Dim Fold As New Loc("Fold")
        Fold.AnimalType = "Lactating Sheep"
        ' The barn takes a sheep animal type so that a sheep group can be created in it.
        Assert.Equal("OK", Action__Create_Location("Fold", Fold))
        Assert.Equal("OK", Action__Create_Cattle("Fold", "Ewes", "Lactating Sheep"))
        Dim Ewes0 As clsCattle = Stored("Fold", "Ewes")
        ' The group's species comes from its animal type, and that is what puts it on the
        ' sheep/goat screen.
        Assert.Equal("Sheep", Ewes0.Species)

        Show_SheepGoats_Screen()
        curScreen = "Sheep/Goat Inputs"
        ' Doubling the ewes' yield should double their lactation protein need, which is checked a
        ' few lines down.
        Type_In(SheepGoats_Screen.fpSheepGoats, "Fold", "Ewes", "Milk Production (kg/day)", CStr(Ewes0.MilkProduction * 2))
        Close_Screen(SheepGoats_Screen)

        Dim Ewes1 As clsCattle = Stored("Fold", "Ewes")
        Assert.Equal(Ewes0.MilkProduction * 2, Farm.Locations("Fold").Get_Group("Ewes").MilkProduction)
        Near(2, Ewes1.MP_Lact_Req / Ewes0.MP_Lact_Req)
        ' The cows were not touched by the sheep edit.
        Assert.Equal(After.MilkProduction, Stored("Barn", "Cows").MilkProduction)
    End Sub

    ''' <summary>
    ''' Checks that the sheep limits for age at first birthing let through a value that a
    ''' birthing-interval limit would refuse. No dialog may appear, and the value must be stored as
    ''' typed.
    ''' </summary>
    <Fact>
    Public Sub Sheep_screen_stores_an_age_at_first_birthing_within_the_sheep_limits()
        New_Farm("Birthing Farm")
        Dim Fold As New Loc("Fold")
        Fold.AnimalType = "Lactating Sheep"
        Assert.Equal("OK", Action__Create_Location("Fold", Fold))
        Assert.Equal("OK", Action__Create_Cattle("Fold", "Ewes", "Lactating Sheep"))
        Show_SheepGoats_Screen()
        curScreen = "Sheep/Goat Inputs"
        ' 66 months is within the 12-72 allowed for a first birthing (though above a birthing
        ' interval's 60).
        Dim Titles = With_Modals(Sub() Type_In(SheepGoats_Screen.fpSheepGoats, "Fold", "Ewes", "Age of First Calving (months)", "66"))
        Close_Screen(SheepGoats_Screen)
        ' An empty list means no Invalid Entry dialog was shown.
        Assert.Empty(Titles)
        Assert.Equal(66.0F, Stored("Fold", "Ewes").AOFC)
    End Sub

    ''' <summary>
    ''' With gain computed from the period in and out, the start date, the end date and the days in
    ''' the period are tied together. The end is the start plus the days, so 90 days from a start on
    ''' the first of a month runs to the last day of the third month in a leap-year quarter. Typing
    ''' an end gives back the plain day difference, which is 121 for the span asserted.
    ''' </summary>
    <Fact>
    Public Sub Cattle_screen_keeps_the_period_dates_and_the_days_in_period_in_step()
        New_Farm("Period Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Heifers", "Replacement Heifer"))
        ' The period dates only take part once the gain method is switched to use the period in
        ' and out. The edit is made through the tree caller, not through the screen.
        Action__Edit_Cattle("Barn", "Heifers", "How To Compute Gain?", "", "Use Period In/Out", Action_Caller.Tree)
        Show_Cattle_Screen()
        curScreen = "Cattle Inputs"
        ' A typed length moves the end date, and a typed end date gives the length.
        Type_In(Cattle_Screen.fpCattleInputs, "Barn", "Heifers", "PeriodDate_Start", "2024-01-01")
        Type_In(Cattle_Screen.fpCattleInputs, "Barn", "Heifers", "Days In Period", "90")
        ' Checked in memory right after typing the length, before the screen is closed.
        Assert.Equal(#3/31/2024#, Farm.Locations("Barn").Get_Group("Heifers").PeriodDate_End)
        Assert.Equal(#3/31/2024#, Stored("Barn", "Heifers").PeriodDate_End)
        ' Typing the end date must in turn rewrite the days in the period.
        Type_In(Cattle_Screen.fpCattleInputs, "Barn", "Heifers", "PeriodDate_End", "2024-05-01")
        Close_Screen(Cattle_Screen)
        Assert.Equal(#5/1/2024#, Stored("Barn", "Heifers").PeriodDate_End)
        Assert.Equal(121, Stored("Barn", "Heifers").DaysInPeriod)
    End Sub

    ''' <summary>
    ''' A group is copied, then its barn is deleted, and the copy is pasted on the sheet that lists
    ''' every barn. The paste has no barn to go back to, so it must add the group to none of the
    ''' remaining barns.
    ''' </summary>
    <Fact>
    Public Sub Cattle_screen_paste_on_the_all_sheet_of_a_group_whose_barn_was_deleted_adds_nothing()
        New_Farm("Paste Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Location("Lot"))
        Assert.Equal("OK", Action__Create_Location("Pen"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        Show_Cattle_Screen()
        curScreen = "Cattle Inputs"
        ' The copy is taken while the barn still exists.
        Cattle_Screen.Cattle_Copy("Barn", "Cows")
        Action__Delete_Location("Barn")
        ' Sheet 0 is the all-barns sheet, as the next line asserts.
        Cattle_Screen.fpCattleInputs.ActiveSheetIndex = 0
        Assert.Equal(RM.GetString("All Barns & Lots"), Cattle_Screen.fpCattleInputs.ActiveSheet.SheetName)
        Cattle_Screen.Cattle_Paste()
        Close_Screen(Cattle_Screen)
        ' The other barns keep their order, and none of them gains a group.
        Assert.Equal({"Lot", "Pen"}, Farm.Location_Names)
        Assert.Empty(Farm.Locations("Lot").Cattle_Names)
        Assert.Empty(Farm.Locations("Pen").Cattle_Names)
    End Sub

    ''' <summary>
    ''' The same case as the cattle paste, on the sheep/goat screen with its own copy and paste
    ''' methods. All three barns take a sheep type so that the screen shows them.
    ''' </summary>
    <Fact>
    Public Sub Sheep_screen_paste_on_the_all_sheet_of_a_group_whose_fold_was_deleted_adds_nothing()
        New_Farm("Fold Paste Farm")
        For Each N In {"Fold", "Pen", "Lot"}
            Dim L As New Loc(N)
            L.AnimalType = "Lactating Sheep"
            Assert.Equal("OK", Action__Create_Location(N, L))
        Next
        Assert.Equal("OK", Action__Create_Cattle("Fold", "Ewes", "Lactating Sheep"))
        Show_SheepGoats_Screen()
        curScreen = "Sheep/Goat Inputs"
        SheepGoats_Screen.Group_Copy("Fold", "Ewes")
        Action__Delete_Location("Fold")
        SheepGoats_Screen.fpSheepGoats.ActiveSheetIndex = 0
        Assert.Equal(RM.GetString("All Barns & Lots"), SheepGoats_Screen.fpSheepGoats.ActiveSheet.SheetName)
        SheepGoats_Screen.Group_Paste()
        Close_Screen(SheepGoats_Screen)
        ' The remaining folds keep their creation order, Pen and then Lot.
        Assert.Equal({"Pen", "Lot"}, Farm.Location_Names)
        Assert.Empty(Farm.Locations("Pen").Cattle_Names)
        Assert.Empty(Farm.Locations("Lot").Cattle_Names)
    End Sub

    ''' <summary>
    ''' Typing a weight rewrites the whole column of the group. Each value must land on the row
    ''' whose Tag names it and not shift to a neighbour, so two unrelated rows are checked against
    ''' the group.
    ''' </summary>
    <Fact>
    Public Sub Cattle_screen_keeps_each_value_on_its_row_when_a_weight_is_typed()
        New_Farm("Rows Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        Show_Cattle_Screen()
        curScreen = "Cattle Inputs"
        Dim Screen As frmCattleInputs = Cattle_Screen
        ' The edit writes the group's column again, which must keep to the sheet's rows.
        Type_In(Screen.fpCattleInputs, "Barn", "Cows", "Mean FBW (kg)", "620")
        Dim S As SheetView = Screen.fpCattleInputs.ActiveSheet
        ' Finds a row by its Tag rather than by its index, so the check does not depend on the row
        ' layout. The value is read from the column of the edited group.
        Dim Shown = Function(Tag As String) S.Cells(Enumerable.Range(0, S.RowCount).First(Function(i) CStr(S.Rows(i).Tag) = Tag), S.ActiveColumnIndex).Value
        Dim Cows = Farm.Locations("Barn").Get_Group("Cows")
        ' The values are compared in their culture-formatted form, the way the screen shows them.
        Assert.Equal(CultureSpecificVal(Cows.CoatCondition), Shown("Coat Condition"))
        Assert.Equal(CultureSpecificVal(Cows.HowToComputeGain), Shown("How To Compute Gain?"))
        Assert.Equal(620.0F, Stored("Barn", "Cows").MeanFBW)
        Close_Screen(Screen)
    End Sub

    ''' <summary>
    ''' Picks an item from a cell's drop-down list the way a user does. The edit mode puts a combo
    ''' box on the sheet, and committing a selection fires the same handler as a mouse pick. One
    ''' text list and one true/false list are covered.
    ''' </summary>
    <Fact>
    Public Sub Cattle_screen_stores_an_item_picked_from_a_list_cell()
        New_Farm("Pick Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        Show_Cattle_Screen()
        curScreen = "Cattle Inputs"
        Dim Screen As frmCattleInputs = Cattle_Screen
        Dim fp As FpSpread = Screen.fpCattleInputs
        ' On the Barn sheet, column 0 is the only group, Cows.
        Dim S As SheetView = fp.Sheets.Cast(Of SheetView).First(Function(x) x.SheetName = "Barn")
        fp.ActiveSheet = S
        ' The user opens a cell's list and picks an item from it: a text list and a true/false one.
        For Each Pick In {({"Panting", "Rapid/Shallow"}), ({"Scale Weight?", "True"})}
            S.SetActiveCell(Enumerable.Range(0, S.RowCount).First(Function(i) CStr(S.Rows(i).Tag) = Pick(0)), 0)
            fp.EditMode = True
            ' While the sheet is in edit mode exactly one combo box is hosted, which is the editor
            ' of the active list cell.
            Dim List As ComboBox = fp.Controls.OfType(Of ComboBox).Single
            ' The items are localized, so the index is found from the translated text.
            List.SelectedIndex = List.Items.IndexOf(RM.GetString(Pick(1)))
            Run(List, "OnSelectionChangeCommitted", EventArgs.Empty)
            ' Leaving edit mode ends the edit the way moving off the cell would.
            fp.EditMode = False
        Next
        Close_Screen(Screen)
        Assert.Equal("Rapid/Shallow", Farm.Locations("Barn").Get_Group("Cows").Panting)
        Assert.Equal("Rapid/Shallow", Stored("Barn", "Cows").Panting)
        ' The true/false list stores a Boolean, not the shown text.
        Assert.True(Stored("Barn", "Cows").Scale_Weight)
    End Sub

    ''' <summary>
    ''' A value outside the animal type's limits is refused with a message, the cell goes back to
    ''' the old value, and neither the farm nor the database changes. The same limits are then
    ''' checked directly, where both ends are allowed and the limit depends on the animal type and
    ''' the field.
    ''' </summary>
    <Fact>
    Public Sub Cattle_screen_refuses_values_outside_the_animal_type_limits_and_keeps_the_group()
        New_Farm("Limits Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        Dim Milk As Single = Farm.Locations("Barn").Get_Group("Cows").MilkProduction

        Show_Cattle_Screen()
        curScreen = "Cattle Inputs"
        Dim Screen As frmCattleInputs = Cattle_Screen
        ' 200 kg/day is the lactating cow's limit: just above it is refused with a message, the
        ' cell goes back to the old value and nothing is stored.
        Dim Titles = With_Modals(Sub() Type_In(Screen.fpCattleInputs, "Barn", "Cows", "Milk Production (kg/day)", "200.5"))
        Assert.Contains(RM.GetString("Invalid Entry"), Titles)
        ' The active cell shows the old yield again, compared as a Double because the cell may
        ' hold a different numeric type.
        Assert.Equal(CDbl(Milk), CDbl(Screen.fpCattleInputs.ActiveSheet.ActiveCell.Value))
        Assert.Equal(Milk, Farm.Locations("Barn").Get_Group("Cows").MilkProduction)
        Assert.Equal(Milk, Stored("Barn", "Cows").MilkProduction)

        ' The limits: both ends inclusive, by animal type.
        Assert.Equal("OK", Screen.Cattle_Value_Eval("Lactating Dairy Cow", "Milk Production (kg/day)", 200))
        ' A dry cow may have no milk yield at all, so even 1 kg/day is refused.
        Assert.NotEqual("OK", Screen.Cattle_Value_Eval("Dry Cow", "Milk Production (kg/day)", 1))
        ' A replacement heifer may be 0.1 months old, but a lactating cow may not, so the same
        ' field has limits that differ by type.
        Assert.Equal("OK", Screen.Cattle_Value_Eval("Replacement Heifer", "Age (months)", 0.1))
        Assert.NotEqual("OK", Screen.Cattle_Value_Eval("Lactating Dairy Cow", "Age (months)", 0.1))
        Assert.Equal("OK", Screen.Cattle_Value_Eval("Dual Purpose", "Actual Milk Production (kg/day)", 30))
        ' Crude protein is checked as 0.93 of the true-protein limit.
        Assert.Equal("OK", Screen.Cattle_Value_Eval("Lactating Dairy Cow", "Milk True Protein", 9.5))
        ' The same 9.5 passes as true protein and fails as crude protein, because crude protein is
        ' held to 0.93 of the true-protein limit.
        Assert.NotEqual("OK", Screen.Cattle_Value_Eval("Lactating Dairy Cow", "Milk Crude Protein", 9.5))
        Close_Screen(Screen)

        ' The edit itself refuses a missing group or value.
        Assert.Equal("Invalid input", Action__Edit_Cattle("Barn", "", "Milk Production (kg/day)", Milk, 30))
        ' A Nothing value is refused the same way.
        Assert.Equal("Invalid input", Action__Edit_Cattle("Barn", "Cows", "Milk Production (kg/day)", Milk, Nothing))
        Assert.Equal(Milk, Stored("Barn", "Cows").MilkProduction)
    End Sub

    ''' <summary>
    ''' The ADG calculator is opened from the group's drop-down item on the toolbar. With 600 to 630
    ''' kg over 60 days it works out (630 − 600) / 60 = 0.5 kg/day, and Apply must leave that as the
    ''' group's ADG both in memory and in the database.
    ''' </summary>
    <Fact>
    Public Sub ADG_calculator_leaves_the_worked_out_gain_as_the_groups_ADG()
        New_Farm("ADG Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        ' The new cow starts on target shrunk weight gain, which shows the calculator is used from
        ' that default.
        Assert.Equal("Use Target SWG", Farm.Locations("Barn").Get_Group("Cows").HowToComputeGain)
        Show_Cattle_Screen()
        curScreen = "Cattle Inputs"
        Dim Screen As frmCattleInputs = Cattle_Screen
        ' The calculator items list the groups of the active sheet, so the Barn sheet is made
        ' active first.
        Screen.fpCattleInputs.ActiveSheet = Screen.fpCattleInputs.Sheets.Cast(Of SheetView).First(Function(x) x.SheetName = "Barn")
        Dim Item = Screen.tbtnADGCalculator.SubItems.First(Function(G) G.Text = "Cows")
        With_Modals(Sub() Run(Item, "OnClick", EventArgs.Empty),
                    Function(D)
                        ' Only the calculator dialog is filled in; any other modal is left to the
                        ' default handling.
                        If TypeOf D IsNot frmADG_Calculator Then Return False
                        Dim C = CType(D, frmADG_Calculator)
                        C.nudStartWeight.Value = 600
                        C.nudEndWeight.Value = 630
                        C.nudDays.Value = 60
                        C.btnApply.PerformClick()
                        Return True
                    End Function)
        Close_Screen(Screen)
        Near(0.5, Farm.Locations("Barn").Get_Group("Cows").ADG)
        Near(0.5, Stored("Barn", "Cows").ADG)
    End Sub

    ''' <summary>
    ''' Moving a group down in the reorder dialog must change the order stored in the database and
    ''' also the order of the columns on the barn's sheet.
    ''' </summary>
    <Fact>
    Public Sub Reorder_cattle_stores_the_moved_groups_order()
        New_Farm("Reorder Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Fresh", "Lactating Dairy Cow"))
        Show_Cattle_Screen()
        curScreen = "Cattle Inputs"
        Dim Screen As frmCattleInputs = Cattle_Screen
        With_Modals(Sub() Run(Screen.tbtnReorderCattle, "OnClick", EventArgs.Empty),
                    Function(D)
                        If TypeOf D IsNot frmReorderCattle Then Return False
                        Dim R = CType(D, frmReorderCattle)
                        ' Row 0 holds the first group, Cows, and moving it down gives Fresh, Cows.
                        R.fpCattle.Sheets(0).SetActiveCell(0, 1)
                        R.btnDown.PerformClick()
                        R.btnOK.PerformClick()
                        Return True
                    End Function)
        ' The order is read back from the database's ordered list and not from memory.
        Assert.Equal({"Fresh", "Cows"}, FarmDB_Get_Ordered_Cattle_List("Barn", "CATTLE").Select(Function(G) G.Name))
        Dim S As SheetView = Screen.fpCattleInputs.Sheets.Cast(Of SheetView).First(Function(x) x.SheetName = "Barn")
        Assert.Equal({"Fresh", "Cows"}, {S.ColumnHeader.Columns(0).Label, S.ColumnHeader.Columns(1).Label})
        Close_Screen(Screen)
    End Sub

    ''' <summary>
    ''' A settings file is built with the generator, read back, and applied. The same file, given a
    ''' past expiration date, is refused without changing anything. A file that is not a settings
    ''' file reads as Nothing. Every user setting is saved first and restored at the end, because
    ''' the test changes shared settings.
    ''' </summary>
    <Fact>
    Public Sub Settings_file_written_by_the_generator_reads_back_and_is_applied_unless_expired()
        New_Farm("Settings Farm")
        Dim S = MySettings.Default
        ' Snapshots every settings property by name, so the Finally block can put back whatever
        ' the generator or the import changed.
        Dim Kept = S.Properties.Cast(Of Configuration.SettingsProperty).ToDictionary(Function(p) p.Name, Function(p) S(p.Name))
        Dim Folder = IO.Path.Combine(DataFolder, "Settings Files")
        IO.Directory.CreateDirectory(Folder)
        Try
            Dim G As New frmSettingsFileGenerator
            G.Show()
            ' The defaults choose the language by the regional settings; the current settings don't.
            S.UseRegionalSettings = False
            G.btnDefaultSettings.PerformClick()
            ' The current settings are imported after the defaults, so the file carries the values
            ' in effect, such as Metric, as checked further down.
            G.btnImportCurrentSettings.PerformClick()
            G.txtCompanyName.Text = "Hill Farm Co"
            G.chkNoExpiration.Checked = False
            ' The expiration date is set one day ahead, so the file is still valid today.
            G.calExpirationDate.SetDate(Today.AddDays(1))
            ' Gathers the controls' values ahead of the save.
            G.Retrieve_Settings_Values()
            Dim Good = Folder & "\Hill.jalnenex_cattle_settings"
            Assert.Equal("OK", G.Save_dotCattle_Settings_File(Good))
            G.Close()

            Dim Read = Get_dotCattle_Settings(Good)
            Assert.Equal("Hill Farm Co", Read.Company_Name)
            ' Only the date part is compared, since the read value may carry a time.
            Assert.Equal(Today.AddDays(1), Read.ExpirationDate.Date)
            Assert.Equal(S.Metric, Read.Metric)
            Assert.False(Read.UseRegionalSettings)

            ' Applying the file reports through a dialog titled User Settings Set.
            Dim Titles = With_Modals(Sub() Import_dotCattle_Settings(Read))
            Assert.Equal("Hill Farm Co", S.CompanyName)
            Assert.Contains("User Settings Set", Titles)

            ' Once past its expiration date the same file is refused: nothing is set.
            Dim Old = Get_dotCattle_Settings(Good)
            Old.Company_Name = "Old Co"
            ' Yesterday's expiration date makes the file expired.
            Old.ExpirationDate = Today.AddDays(-1)
            Titles = With_Modals(Sub() Import_dotCattle_Settings(Old))
            ' The expiry message is the only dialog, and the company name is still the earlier
            ' one.
            Assert.Equal(New String() {"Settings File Expired"}, Titles.ToArray)
            Assert.Equal("Hill Farm Co", S.CompanyName)

            ' A file that is no settings file reads as nothing.
            Dim Junk = Folder & "\Junk.jalnenex_cattle_settings"
            IO.File.WriteAllText(Junk, "not a settings file")
            Assert.Null(Get_dotCattle_Settings(Junk))
        Finally
            For Each K In Kept.Keys
                S(K) = Kept(K)
            Next
            ' Saved after the restore, so the test's values do not stay in the user's stored
            ' settings.
            S.Save()
        End Try
    End Sub

    ''' <summary>
    ''' Feed passwords from a settings file are merged into the current list. A password that is
    ''' already known is not added again, and new ones are appended after the current ones in the
    ''' file's order.
    ''' </summary>
    <Fact>
    Public Sub Settings_file_feed_passwords_are_added_to_the_current_ones_each_once()
        ' Starts the program without creating a farm, since only settings are touched.
        ProgramStart.Start()
        Dim S = MySettings.Default
        Dim Kept = S.Properties.Cast(Of Configuration.SettingsProperty).ToDictionary(Function(p) p.Name, Function(p) S(p.Name))
        Try
            Edit_Setting("FeedPasswords", New List(Of String) From {"oat", "rye"})
            ' A file whose one password is already known leaves the current ones in place.
            Dim Known As New clsCattle_Settings("", "", "", "")
            ' Its one password is already known, so the merge leaves the list as it is.
            Known.FeedPwds.Add("rye")
            With_Modals(Sub() Import_dotCattle_Settings(Known))
            Assert.Equal({"oat", "rye"}, FeedPasswords)
            ' Two new ones are added once each, after the current ones.
            Dim Fresh As New clsCattle_Settings("", "", "", "")
            ' The known password is skipped, and the two new ones follow it in file order.
            Fresh.FeedPwds.AddRange({"rye", "barley", "wheat"})
            With_Modals(Sub() Import_dotCattle_Settings(Fresh))
            Assert.Equal({"oat", "rye", "barley", "wheat"}, FeedPasswords)
        Finally
            For Each K In Kept.Keys
                S(K) = Kept(K)
            Next
            S.Save()
            ' Runs after the settings are put back, so whatever it derives from them reflects the
            ' restored values rather than the test's.
            Get_Feed_Passwords()
        End Try
    End Sub

    ''' <summary>
    ''' A settings object of the older class is written with the binary formatter, as the older
    ''' files were. Reading it must still give the company name, and copying it must leave the
    ''' monthly template lists present but empty rather than Nothing.
    ''' </summary>
    <Fact>
    Public Sub Settings_file_of_an_older_format_reads_back_and_copies_with_empty_monthly_templates()
        New_Farm("Old Settings Farm")
        Dim Folder = IO.Path.Combine(DataFolder, "Settings Files")
        IO.Directory.CreateDirectory(Folder)
        Dim Old As New clsCattle_Settings_PRE_03_15_2015("OLDCO", "")
        Old.Company_Name = "Old Hill Co"
        Dim Path = Folder & "\Old.jalnenex_cattle_settings"
        Using fs = IO.File.Create(Path)
            ' Serializes the older type directly, so the reader has to recognise and convert it.
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(fs, Old)
        End Using
        Dim Read = Get_dotCattle_Settings(Path)
        Assert.Equal("Old Hill Co", Read.Company_Name)
        ' The generator and a later read copy it; its monthly template lists are there, empty.
        Dim Copy As New clsCattle_Settings(Read)
        Assert.Empty(Copy.ENV_Templates)
        Assert.Empty(Copy.ACT_Templates)
    End Sub

    ''' <summary>
    ''' Imports two herd records from a CSV file through a data map. One record is matched to a
    ''' group created during the group match, and the other to an existing group. A milk value
    ''' beyond the lactating cow's 200 kg/day limit is put to the user and skipped. Calving
    ''' intervals given in days are stored as months.
    ''' </summary>
    <Fact>
    Public Sub Herd_CSV_import_fills_matched_groups_from_the_file_and_skips_values_out_of_range()
        New_Farm("Herd Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        Dim CowsMilk As Single = Farm.Locations("Barn").Get_Group("Cows").MilkProduction
        Dim Folder = IO.Path.Combine(DataFolder, "Herd Import")
        IO.Directory.CreateDirectory(Folder)
        ' Two herd records (calving interval in days), and the data map naming each column.
        Dim Csv = Folder & "\herd.csv"
        ' P7 is within all limits. P8's 250 kg/day of milk is over the limit, while its head count
        ' and calving interval are not.
        IO.File.WriteAllText(Csv, "Pen,Head,Milk,CI" & vbCrLf & "P7,120,38.5,395" & vbCrLf & "P8,60,250,365" & vbCrLf)
        Dim Map = Folder & "\herd.jalnenex_map"
        ' The first line repeats the CSV's columns. Each later line pairs a file column with a
        ' field name, and the two Pen lines name no field.
        IO.File.WriteAllText(Map, "Pen,Head,Milk,CI" & vbCrLf & "Pen," & vbCrLf & "Pen," & vbCrLf & "Head,Number of Animals" & vbCrLf & "Milk,Milk Production" & vbCrLf & "CI,Calving Interval" & vbCrLf)

        Dim F As frmCSVImport = MyProject.Forms.frmCSVImport
        F.Show()
        F.txtImportFile.Text = Csv
        ' The file is read when the text box is left, so the Leave handler is run after setting
        ' the path; the same goes for the map.
        Run(F, "TxtImportFile_Leave", F, EventArgs.Empty)
        F.txtDataMappingFile.Text = Map
        Run(F, "TxtDataMappingFile_Leave", F, EventArgs.Empty)
        F.tabMain.SelectedTab = F.tpGroupMatch
        Dim GM As SheetView = F.fpsGroupMatch.ActiveSheet
        ' On the group match sheet the records start at row 3, one row each, with the pen in
        ' column 0.
        Assert.Equal({"P7", "P8"}, {GM.Cells(3, 0).Text, GM.Cells(4, 0).Text})

        ' Group match: P7 goes into a new group made on the spot, P8 to the existing cows.
        GM.Cells(3, 4).Value = "Barn"
        ' Column 4 is the barn and column 5 the group. Each pick is followed by its close-up
        ' handler, because that handler is what acts on the choice.
        Run(F, "FpsGroupMatch_ComboCloseUp", F.fpsGroupMatch, Cell_Event(3, 4))
        GM.Cells(3, 5).Value = RM.GetString("Create New Group")
        ' Choosing Create New Group opens the creation dialog, where the first type in the list is
        ' the lactating cow, as P7's animal type confirms further down.
        With_Modals(Sub() Run(F, "FpsGroupMatch_ComboCloseUp", F.fpsGroupMatch, Cell_Event(3, 5)),
                    Function(D)
                        If TypeOf D IsNot frmCSVImportCreateCattleGroup Then Return False
                        Dim C = CType(D, frmCSVImportCreateCattleGroup)
                        C.txtName.Text = "Pen 7"
                        C.cboType.SelectedIndex = 0
                        C.btnCreate.PerformClick()
                        Return True
                    End Function)
        Assert.True(Farm.Cattle_Group_Exists("Barn", "Pen 7"))
        GM.Cells(4, 4).Value = "Barn"
        Run(F, "FpsGroupMatch_ComboCloseUp", F.fpsGroupMatch, Cell_Event(4, 4))
        GM.Cells(4, 5).Value = "Cows"
        Run(F, "FpsGroupMatch_ComboCloseUp", F.fpsGroupMatch, Cell_Event(4, 5))
        F.btnCloseGroupMatch.PerformClick()
        ' Closing the group match moves the form on to the import tab.
        Assert.Same(F.tpImport, F.tabMain.SelectedTab)

        ' 250 kg/day is beyond a lactating cow's 200: the import asks, and Skip leaves it out.
        Dim Asked As String = Nothing
        With_Modals(Sub() F.btnImport.PerformClick(),
                    Function(D)
                        If TypeOf D IsNot frmCSVImportMessage Then Return False
                        ' The label shows the value being asked about, which is checked to be 250
                        ' after the form closes.
                        Asked = CType(D, frmCSVImportMessage).lblValue.Text
                        CType(D, frmCSVImportMessage).btnSkip.PerformClick()
                        Return True
                    End Function)
        ' A file of the herd without the milk and calving columns still lists its records.
        Dim Heads = Folder & "\heads.csv"
        IO.File.WriteAllText(Heads, "Pen,Head" & vbCrLf & "P7,125" & vbCrLf)
        F.txtImportFile.Text = Heads
        Run(F, "TxtImportFile_Leave", F, EventArgs.Empty)
        ' Row 1 is the record. Column 3 holds the head count, and column 4, which was milk in the
        ' earlier file, is empty because this file has no such column.
        Assert.Equal({"125", ""}, {F.fpsImport.ActiveSheet.Cells(1, 3).Text, F.fpsImport.ActiveSheet.Cells(1, 4).Text})
        F.Close()
        Assert.Contains("250", Asked)

        Dim P7 = Farm.Locations("Barn").Get_Group("Pen 7")
        Assert.Equal("Lactating Dairy Cow", P7.AnimalType)
        Assert.Equal({120.0F, 38.5F}, {CSng(P7.NumAnimals), P7.MilkProduction})
        ' Days are read as months at 30.4 days a month.
        Assert.Equal(CInt(Math.Round(395 / 30.4, 2)), CInt(P7.CalvingInterval))
        Assert.Equal(38.5F, Stored("Barn", "Pen 7").MilkProduction)
        Dim Cows = Stored("Barn", "Cows")
        ' Cows takes P8's 60 head but keeps its own milk yield, since the 250 was skipped.
        Assert.Equal({60.0F, CowsMilk}, {CSng(Cows.NumAnimals), Cows.MilkProduction})
        ' 365 / 30.4 = 12.01 months, which is 12.
        Assert.Equal(CInt(Math.Round(365 / 30.4, 2)), CInt(Cows.CalvingInterval))
    End Sub

    ''' <summary>
    ''' An XML herd file whose records are attributes of the root's children, and which has no XML
    ''' declaration, must load without any dialog. It must list both records on the group match and
    ''' import sheets.
    ''' </summary>
    <Fact>
    Public Sub Herd_XML_import_without_an_XML_declaration_reads_its_records()
        New_Farm("Herd XML Farm")
        Dim Folder = IO.Path.Combine(DataFolder, "Herd XML Import")
        IO.Directory.CreateDirectory(Folder)
        ' The records as attributes of the root's children, with no declaration before the root.
        Dim Xml = Folder & "\herd.xml"
        IO.File.WriteAllText(Xml, "<Herd><Pen Pen=""P7"" Head=""120""/><Pen Pen=""P8"" Head=""60""/></Herd>")
        Dim Map = Folder & "\herd.jalnenex_map"
        IO.File.WriteAllText(Map, "Pen,Head" & vbCrLf & "Pen," & vbCrLf & "Pen," & vbCrLf & "Head,Number of Animals" & vbCrLf)

        ' The screen opens on the last map used; none here, and the setting is put back after.
        Dim Last = MySettings.Default.CSVImportLastDataMappingFileLocation
        MySettings.Default.CSVImportLastDataMappingFileLocation = ""
        Dim F As frmCSVImport = MyProject.Forms.frmCSVImport
        Try
            F.Show()
            ' Every dialog raised while loading the file and the map is captured, so an error
            ' message would show up in Seen.
            Dim Seen = With_Modals(Sub()
                                       F.txtImportFile.Text = Xml
                                       Run(F, "TxtImportFile_Leave", F, EventArgs.Empty)
                                       F.txtDataMappingFile.Text = Map
                                       Run(F, "TxtDataMappingFile_Leave", F, EventArgs.Empty)
                                   End Sub)
            Assert.Empty(Seen)
            Dim GM As SheetView = F.fpsGroupMatch.ActiveSheet
            Assert.Equal({"P7", "P8"}, {GM.Cells(3, 0).Text, GM.Cells(4, 0).Text})
            Dim IM As SheetView = F.fpsImport.ActiveSheet
            ' The head count column is found by its translated header in row 0, and records follow
            ' from row 1.
            Dim Head = Enumerable.Range(0, IM.ColumnCount).First(Function(c) CStr(IM.Cells(0, c).Value) = RM.GetString("Number of Animals"))
            Assert.Equal({"120", "60"}, {IM.Cells(1, Head).Text, IM.Cells(2, Head).Text})
        Finally
            ' Closed under the modal handler in case closing asks something, and the last map
            ' setting is restored whatever happened.
            With_Modals(Sub() F.Close())
            MySettings.Default.CSVImportLastDataMappingFileLocation = Last
        End Try
    End Sub

    ''' <summary>
    ''' A session file is imported as a new barn, recipe and group. The feed amounts become recipe
    ''' shares of dry matter, and a second import that reuses the recipe name is refused before
    ''' anything is made.
    ''' </summary>
    <Fact>
    Public Sub CPM_session_import_creates_barn_recipe_feeds_and_group_and_refuses_a_recipe_twice()
        New_Farm("CPM Farm")
        Dim Folder = IO.Path.Combine(DataFolder, "CPM Files")
        IO.Directory.CreateDirectory(Folder)
        ' A session: the group's values, and two ration feeds (kg DM fed) taken from the JALNENEX feeds.
        Dim Feed = Function(Name As String, Type As String, DM As Single, JAL As String, JALID As String)
                       Return "<Feed><Name>" & Name & "</Name><FeedType>" & Type & "</FeedType><kg_DMFed>" & DM & "</kg_DMFed><kg_AsFed>" & DM * 2 &
                              "</kg_AsFed><DM>50</DM><CP>12</CP><NDF>35</NDF><ADF>20</ADF><Ash>5</Ash><EE>3</EE><Starch_NFC>60</Starch_NFC><CostPerTonAsFed>150</CostPerTonAsFed>" &
                              "<JALNENEX_FeedName>" & JAL & "</JALNENEX_FeedName><JALNENEX_SourceID>" & JALID & "</JALNENEX_SourceID></Feed>"
                   End Function
        ' The path as the open-file dialog hands it on here.
        Dim Ssn = IO.Path.Combine(Folder, "Cows (1).ssn")
        IO.File.WriteAllText(Ssn, "<?xml version=""1.0""?><Session><AnimalType>Lactating Dairy Cow</AnimalType><Age>40</Age><AOFC>24</AOFC>" &
                             "<DaysPreg>90</DaysPreg><CI>13</CI><FBW>650</FBW><MatureWeight>700</MatureWeight><CBW>43</CBW><BCS9>5</BCS9>" &
                             "<MilkProd>40</MilkProd><MilkFat>3.8</MilkFat><MilkTrueProtein>3.1</MilkTrueProtein><DaysInMilk>120</DaysInMilk>" &
                             "<HowToComputeGain>Use Target SWG</HowToComputeGain><Temp>20</Temp><PrevTemp>20</PrevTemp><RH>60</RH><PrevRH>60</PrevRH>" &
                             "<CoatCondition>Clean and Dry</CoatCondition><HairDepth>0.5</HairDepth><TimeStanding>12</TimeStanding>" &
                             Feed("CPM Silage", "Forage", 12, "Corn Silage", "JAL001") & Feed("CPM Corn", "Concentrate", 8, "Corn Grain Ground", "JAL004") &
                             "</Session>")

        Dim F As frmImportCPMFile = Nothing
        ' The form is built and shown inside the modal handler, since opening it may raise
        ' dialogs.
        With_Modals(Sub()
                        F = New frmImportCPMFile
                        F.Show()
                    End Sub)
        ' The file is loaded through the form's own method, with the path the dialog would give.
        Run(F, "Load_CPM_File", Ssn)
        ' The group, recipe and barn take the file's name, without its copy number.
        Assert.Equal({"Cows", "Cows", "Cows"}, {F.txtCattleName.Text, F.txtRecipeName.Text, F.txtNewLocationName.Text})
        ' The import needs the acknowledgement ticked.
        F.chkAcknowledgement.Checked = True
        Dim Titles = With_Modals(Sub() F.btnImport.PerformClick())
        Assert.Contains(RM.GetString("Group Imported"), Titles)

        ' The new barn is created with this location type.
        Assert.Equal("Small Free-Stall", Farm.Locations("Cows").LocationType)
        Dim C = Stored("Cows", "Cows")
        ' Age and milk come straight from the file; DaysSinceCalving comes from DaysInMilk, 120.
        Assert.Equal({40.0F, 40.0F, 120.0F}, {C.MilkProduction, C.Age, CSng(C.DaysSinceCalving)})
        Assert.Equal("Cows", C.RecipeName)
        Assert.Equal(2, C.Ration.Recipe.Feeds.Count)
        ' Each feed's share of the recipe is its share of the dry matter fed: 12 and 8 of 20 kg.
        Near(60, C.Ration.Recipe.perDM(0))
        Near(40, C.Ration.Recipe.perDM(1))
        Near(20, C.TotalDMFed)

        ' Opened again, the session's feeds are found on the farm: each Overwrite box starts
        ' unticked and can be ticked, and the row's hidden ID is the farm feed's.
        Run(F, "Load_CPM_File", Ssn)
        Dim G = F.fpFeeds.Sheets(0)
        ' Column 4 is the Overwrite box, unticked and not locked. Column 5 holds the ID of the
        ' matching feed on the farm.
        Assert.Equal({False, False}, {CBool(G.Cells(0, 4).Value), G.Cells(0, 4).Locked})
        Assert.True(Farm.Contains_Feed(G.Cells(0, 5).Text))

        ' The same session into another barn: its recipe name is taken, so nothing is added.
        F.txtNewLocationName.Text = "Cows 2"
        F.chkAcknowledgement.Checked = True
        Titles = With_Modals(Sub() F.btnImport.PerformClick())
        ' The refusal is the only dialog, and no barn is created.
        Assert.Equal(New String() {RM.GetString("Recipe Already Exists")}, Titles.ToArray)
        Assert.False(Farm.Location_Exists("Cows 2"))
        With_Modals(Sub() F.Close())
    End Sub

    ''' <summary>
    ''' Two groups share four farm feeds, and the corn is short: 30 t as fed for 100 days. The
    ''' multi-group optimizer is run first without the inventory and then with it. Without the
    ''' inventory, the groups' daily corn must exceed what the stock gives a day; with it, they must
    ''' stay within that amount, and each group must still be fed.
    ''' </summary>
    <Fact>
    Public Sub Multi_group_optimizer_keeps_the_groups_use_of_a_feed_within_its_daily_inventory()
        New_Farm("MGO Farm")
        Assert.Equal("OK", Action__Create_Location("Barn"))
        ' Two groups, each on its own recipe of the same four farm feeds.
        Dim IDs As New List(Of String)
        For Each N In {"Corn Silage|JAL001", "Alfalfa Hay Mid Maturity|JAL002", "Corn Grain Ground|JAL004", "Soybean Meal 48 Solvent|JAL006"}
            ' Each library feed is copied to the farm, and the new farm ID is kept for the recipes
            ' and constraints.
            IDs.Add(Action__Transfer_Feed("JALNENEX Feeds", "Farm", N.Split("|"c)(0), "JALNENEX", N.Split("|"c)(1), DefaultMillID, Action_Caller.Feeds_Screen))
        Next
        ' The third feed, corn grain, is the one held short.
        Dim Corn As String = IDs(2)
        ' Each entry gives a group, its recipe and its head count: Cows with 100 head and Fresh
        ' with 50.
        For Each G In {"Cows|R1|100", "Fresh|R2|50"}
            Dim P = G.Split("|"c)
            Assert.Equal("OK", Action__Create_Cattle("Barn", P(0), "Lactating Dairy Cow"))
            Assert.Equal("OK", Action__Create_Recipe(P(1), ""))
            Assert.Equal("OK", Action__Assign_Recipe(P(1), "Barn", P(0)))
            For i = 0 To 3
                ' The starting shares are 40, 20, 25 and 15%, which add up to 100, in the feed
                ' order of IDs.
                Assert.Equal("OK", Action__Add_Recipe_Feed(P(1), FarmDB_Get_Singleton_Feed(Farm(IDs(i)), Nothing), {40, 20, 25, 15}(i)))
                ' The group's optimizer limit for each feed: up to 20 kg DM a head.
                Dim FC = Create_Default_Opt_Feed_Constraint("Barn", P(0), IDs(i))
                FC.MinVal = 0
                FC.MaxVal = 20
                Set_Opt_Feed_Constraint("Barn", P(0), FC, True)
            Next
            ' Each group eats 22 kg DM a head, more than any single feed's 20 kg limit.
            Action__Edit_Cattle("Barn", P(0), "TotalDMFed", 0, 22.0F)
            Action__Edit_Cattle("Barn", P(0), "Number of Animals", 1, CInt(P(2)))
        Next

        Dim F As frmInventory_MGO = Nothing
        With_Modals(Sub()
                        F = New frmInventory_MGO
                        F.Show()
                        ' All recipes are selected, then the inventory tab is opened, inside the
                        ' modal handler.
                        F.btnRecipes_SelectAll.PerformClick()
                        F.tabMain.SelectedIndex = 1
                    End Sub)
        ' Inventory typed in per feed (tons, days): plenty of all but the corn, 30 t for 100 days.
        Dim S As SheetView = F.fpInventoryInputs.ActiveSheet
        For r = 0 To IDs.Count - 1
            ' The inventory rows are found by the feed ID in their Tag. Column 0 is tons and
            ' column 1 is days.
            Dim Row = Enumerable.Range(0, S.RowCount).First(Function(i) CStr(S.Rows(i).Tag) = IDs(r))
            Type_In(F.fpInventoryInputs, Row, 0, If(IDs(r) = Corn, "30", "1000"))
            Type_In(F.fpInventoryInputs, Row, 1, If(IDs(r) = Corn, "100", "365"))
        Next
        F.tabMain.SelectedIndex = 2
        Dim CornPerDay = Function()
                             Dim M = CType(Field(F, "MGO"), clsMultiGroupOptimizer)
                             Assert.Equal(2, M.optCattle.Count)
                             ' Adds up, over both groups, the head count times the corn's kg DM a
                             ' head, worked out from the recipe share and the intake. The result
                             ' is the corn dry matter eaten a day, read from the optimizer held by
                             ' the form.
                             Return M.optCattle.Sum(Function(C) C.NumAnimals * C.Ration.Recipe.Get_DMamt(Enumerable.Range(0, 4).First(Function(i) C.Ration.Recipe.FeedID(i) = Corn), C.TotalDMFed))
                         End Function
        ' The stock bounds the dry matter the groups eat: 30 t as fed over 100 days.
        Dim Stock As Single = 30 * 1000 / 100 * FarmDB_Get_Singleton_Feed(Farm(Corn), Nothing).DM / 100 ' kg DM a day

        With_Modals(Sub() F.btnOptimize_wo_Inventory.PerformClick())
        Dim Free As Single = CornPerDay()
        With_Modals(Sub() F.btnOptimize.PerformClick())
        Dim Limited As Single = CornPerDay()
        ' The inventory outputs report shows the formulated amounts of the Inventory Outputs tab.
        Dim Outs As SheetView = F.fpInventoryOutputs.ActiveSheet
        ' The report is built from the same optimizer. Its rows start two lines lower, and its
        ' formulated amounts are in column 2.
        Dim Report = F.InvOutputsTable(CType(Field(F, "MGO"), clsMultiGroupOptimizer), False)
        For r = 0 To IDs.Count - 1
            ' The amounts are compared as two-decimal text, the way the report shows them.
            Assert.Equal(Format(Outs.Cells(r, 1).Value, "0.00"), Report.Cells(r + 2, 2).Text)
        Next
        Dim Fed = CType(Field(F, "MGO"), clsMultiGroupOptimizer).optCattle
        With_Modals(Sub() F.Close())

        ' Left free the groups would eat more corn than the stock gives a day; held to the
        ' inventory they stay within it, and both groups are still fed.
        Assert.True(Free > Stock, "free " & Free)
        ' The small margin above the stock leaves room for rounding in the solution.
        Assert.InRange(Limited, 0, Stock * 1.0001)
        Assert.All(Fed, Sub(C) Assert.True(C.TotalDMFed > 0))
    End Sub

    ''' <summary>
    ''' A sheep group's Meat Breed is picked in the farm overview, first True and then False. Each
    ''' pick must be stored in memory and in the database, and the sheet must keep all its rows
    ''' after each edit. Renaming the group must then rename its tree node.
    ''' </summary>
    <Fact>
    Public Sub Farm_overview_stores_a_meat_breed_picked_for_a_sheep_group()
        New_Farm("Tree Farm")
        Dim Fold As New Loc("Fold")
        Fold.AnimalType = "Lactating Sheep"
        Assert.Equal("OK", Action__Create_Location("Fold", Fold))
        Assert.Equal("OK", Action__Create_Cattle("Fold", "Ewes", "Lactating Sheep"))
        Assert.False(Farm.Locations("Fold").Cattle("Ewes").Meat_Breed)
        ' The user opens the farm overview (its sheep/goat part is on, as a licence with it sets),
        ' selects the group and picks its Meat Breed: True against the column filled on selection,
        ' then False against the column filled again after that edit.
        SheepGoats = True
        Run(MainForm, "tbtnTree_Click", MainForm, EventArgs.Empty)
        Dim Tree As frmFarmOverview = FarmTree
        ' Starts from the node the overview selects when it opens and selects its child named
        ' Ewes, which fills the data sheet.
        Tree.tvFarm.SelectedNode = Tree.tvFarm.SelectedNode.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(N) N.Text = "Ewes")
        Dim fp As FpSpread = Tree.fpData
        Dim S As SheetView = fp.ActiveSheet
        ' The sheet keeps its last row, Water Source, on selection and after each edit.
        Dim Tags = Function() Enumerable.Range(0, S.RowCount).Select(Function(i) CStr(S.Rows(i).Tag))
        Assert.Contains("Water Source", Tags())
        For Each Pick In {True, False}
            S.SetActiveCell(Enumerable.Range(0, S.RowCount).First(Function(i) CStr(S.Rows(i).Tag) = "Meat_Breed"), 0)
            fp.EditMode = True
            Dim List As ComboBox = fp.Controls.OfType(Of ComboBox).Single
            ' The list offers the localized True and False, so the item is found through the
            ' resource text.
            List.SelectedIndex = List.Items.IndexOf(RM.GetString(CStr(Pick)))
            Run(List, "OnSelectionChangeCommitted", EventArgs.Empty)
            fp.EditMode = False
            Assert.Equal(Pick, Farm.Locations("Fold").Cattle("Ewes").Meat_Breed)
            Assert.Equal(Pick, Stored("Fold", "Ewes").Meat_Breed)
            Assert.Contains("Water Source", Tags())
        Next
        ' A renamed group is renamed in the tree under its barn.
        Assert.Equal("OK", Action__Rename_Cattle("Fold", "Ewes", "Old Ewes"))
        ' The renamed group is the only child under its barn.
        Assert.Equal({"Old Ewes"}, Tree.tvFarm.SelectedNode.Parent.Nodes.Cast(Of DevComponents.AdvTree.Node).Select(Function(N) N.Text))
        Close_Screen(Tree)
        SheepGoats = False
    End Sub

    ''' <summary>
    ''' The overview must show a farm feed that has no crude protein, and a mix, each on its own
    ''' kind of sheet. Deleting the mix must drop its node from the Mix branch.
    ''' </summary>
    <Fact>
    Public Sub Farm_overview_shows_a_mix_and_a_feed_without_protein_and_drops_a_deleted_mix()
        New_Farm("Tree Mix Farm")
        ' A new composite is put on the farm, and its farm ID is kept for finding its node.
        Dim ID = Action__Transfer_Feed_To_Farm(New clsComposite("Blend", UserID, "C010101", DefaultMillID), Action_Caller.Composites_Screen, False, True)
        Dim Lime = Action__Transfer_Feed("JALNENEX Feeds", "Farm", "Limestone", "JALNENEX", "JAL007", DefaultMillID, Action_Caller.Feeds_Screen)
        Run(MainForm, "tbtnTree_Click", MainForm, EventArgs.Empty)
        Dim Tree As frmFarmOverview = FarmTree
        Dim Types = Tree.tvFarm.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(N) N.Name = "Feeds").Nodes.Cast(Of DevComponents.AdvTree.Node)
        Dim Mixes = Types.Single(Function(N) N.Name = "Mix")
        Dim S As SheetView = Tree.fpData.ActiveSheet
        Dim Share = Function(Tag As String) CDbl(S.Cells(Enumerable.Range(0, S.RowCount).First(Function(r) CStr(S.Rows(r).Tag) = Tag), 1).Value)
        ' The feed nodes sit one level under the type nodes, so the limestone is found among all
        ' of them by its ID.
        Tree.tvFarm.SelectedNode = Types.SelectMany(Function(T) T.Nodes.Cast(Of DevComponents.AdvTree.Node)).Single(Function(N) N.Name = Lime)
        Assert.Equal("Feed", Field(Tree, "curValues"))
        ' Limestone has no CP, so its RUP share of CP shows as 0 and its RDP share as 100.
        Assert.Equal({0.0, 100.0}, {Share("RUP_CP"), Share("RDP_CP")})
        Tree.tvFarm.SelectedNode = Mixes.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(N) N.Name = ID)
        ' Selecting the mix switches the sheet to composite values and loads that composite.
        Assert.Equal("Composite", Field(Tree, "curValues"))
        Assert.Equal(ID, CType(Field(Tree, "Comp"), clsComposite).ID)
        Dim F As Fd = Farm(ID)
        With_Modals(Sub() Action__Delete_Feed("Farm", F.Name, F.Source, F.SourceID, F.Mill_ID, Action_Caller.Composites_Screen))
        Assert.DoesNotContain(ID, Farm.FeedIDs)
        ' The Mix branch is left with no nodes, so the tree dropped the deleted mix.
        Assert.Empty(Mixes.Nodes)
        Close_Screen(Tree)
    End Sub

End Class

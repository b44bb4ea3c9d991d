Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle.Professional.My

''' <summary>The component/robot feeding screen, driven through its own handlers.</summary>
Public Class RobotFeedingTests

    ''' <summary>A new farm whose group Barn.Cows is fed recipe R1 of the named feedbank feeds, each added at Amount, with 22 kg DM fed.</summary>
    Private Sub Robot_Farm(Name As String, Amount As Single, ParamArray Feeds As String())
        New_Farm(Name)
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        Assert.Equal("OK", Action__Create_Recipe("R1", ""))
        Assert.Equal("OK", Action__Assign_Recipe("R1", "Barn", "Cows"))
        For Each N In Feeds
            Dim F = Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\JALNENEX Feeds.jalnenex_feedbank", Feedbanks_PWD).Find(Function(x) x.Name = N)
            Dim ID = Action__Transfer_Feed("JALNENEX Feeds", "Farm", F.Name, F.Source, F.SourceID, F.Mill_ID, Action_Caller.Feeds_Screen)
            Assert.Equal("OK", Action__Add_Recipe_Feed("R1", FarmDB_Get_Singleton_Feed(Farm(ID), Nothing), Amount))
        Next
        Action__Edit_Cattle("Barn", "Cows", "TotalDMFed", 0, 22.0F)
    End Sub

    <Fact>
    Public Sub Robot_screen_picking_a_feed_already_in_the_ration_keeps_the_pellet_list_on_the_recipe_feeds()
        Robot_Farm("Robot Farm", 50, "Corn Silage", "Alfalfa Hay Mid Maturity")

        Dim Screen As New frmRobot_Feeding
        Screen.Show()
        Dim S As SheetView = Screen.fpRecipe.Sheets(0)
        ' The user clicks "Click to add..." and picks Corn Silage, which the ration already has.
        Dim Click = Activator.CreateInstance(GetType(CellClickEventArgs), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing,
                                             New Object() {Enumerable.Range(0, S.RowCount).First(Function(i) CStr(S.Rows(i).Tag) = "Auto Search"), 0, False, False}, Nothing)
        Dim Titles = With_Modals(Sub() Run(Screen, "fpRecipe_CellClick", Screen.fpRecipe, Click),
                                 Function(D)
                                     If TypeOf D IsNot frmSearchAddRationFeed Then Return False
                                     D.Controls.Find("txtSearch", True).Single.Text = "Corn Silage"
                                     CType(D.Controls.Find("btnSelect", True).Single, Button).PerformClick()
                                     Return True
                                 End Function)
        Assert.Equal({RM.GetString("Add Feed to Ration")}, Titles)
        ' The pellet list stays one item per recipe feed, in recipe order, as the simulation reads it.
        Assert.Equal({"Corn Silage", "Alfalfa Hay Mid Maturity"}, Screen.cboPellet.Items.Cast(Of String))
        Assert.Equal(2, Screen.workingC.Ration.Recipe.Feeds.Count)
        Close_Screen(Screen)
    End Sub

    <Fact>
    Public Sub Robot_screen_grid_filled_again_without_reformatting_keeps_each_value_in_its_column()
        Robot_Farm("Robot Refill Farm", 10, "Corn Silage")
        Dim Screen As New frmRobot_Feeding
        Screen.Show()
        Dim Row0 = Function() Enumerable.Range(0, Screen.fpRecipe.Sheets(0).ColumnCount).Select(Function(c) Screen.fpRecipe.Sheets(0).Cells(0, c).Text).ToList
        Dim Before = Row0()
        Screen.Fill_Recipe_Grid(0, False)
        Assert.Equal(Before, Row0())
        Close_Screen(Screen)
    End Sub

End Class

' Fills one output sheet with the working group's mycotoxin totals and diet concentrations, and
' handles creating, renaming, deleting, assigning, selecting and copying recipes from two sets of
' menus. Create_Recipe and Rename_Recipe keep asking for a name until it is unique on the farm and
' passes IsValidString, or until the prompt comes back empty. After a change, both call SetUp or a
' related refresh so the form shows the new state. SetUp_Menus rebuilds the location and group
' submenus each time it runs. The ToolStripMenuItem handlers read the location from the parent
' item's text and the group from the clicked item's text, while the ButtonItem handlers read the
' location from Tag.
Imports JALNENEX.Cattle.Professional.AppearanceFunctions
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Runtime.InteropServices
Imports System.Text
Imports JALNENEX.Cattle.Professional.My.Resources


Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Set up"


    ''' <summary>
    ''' Lays out sheet 13 as a 19-row grid: row 0 holds headers and rows 1 to 18 hold one toxin
    ''' each. Column 0 is the name, column 1 the total amount and column 2 the diet concentration.
    ''' Four columns are allocated, but only the first three are filled and sized.
    ''' </summary>
    Public Sub SetUp_Mycotoxins_Tab()

        With fpOutputs.Sheets(13)

            .ColumnHeader.Visible = False
            .RowHeader.Visible = False
            .FrozenColumnCount = 1
            .FrozenRowCount = 1

            .Rows.Count = 19
            .Columns.Count = 4

            ' Clears the whole 19x4 block before refilling it. When workingC is Nothing on a later
            ' call, the sheet then shows only labels instead of the previous group's numbers.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)

            .Cells(0, 0).Text = RM.GetString("Mycotoxin")
            .Cells(0, 1).Text = RM.GetString("Total Dietary Amount")
            .Cells(0, 2).Text = RM.GetString("Dietary Concentration")

            .Cells(1, 0).Text = RM.GetString("Aflatoxin B1")
            .Cells(2, 0).Text = RM.GetString("Aflatoxin B2")
            .Cells(3, 0).Text = RM.GetString("Aflatoxin G1")
            .Cells(4, 0).Text = RM.GetString("Aflatoxin G2")
            .Cells(5, 0).Text = RM.GetString("Vomitoxin")
            .Cells(6, 0).Text = RM.GetString("DON 3-Acetyl")
            .Cells(7, 0).Text = RM.GetString("DON 15-Acetyl")
            .Cells(8, 0).Text = RM.GetString("Zearalenone")
            .Cells(9, 0).Text = RM.GetString("Ochratoxin")
            .Cells(10, 0).Text = RM.GetString("T2")
            .Cells(11, 0).Text = RM.GetString("Fumonisin B1")
            .Cells(12, 0).Text = RM.GetString("Fumonisin B2")
            .Cells(13, 0).Text = RM.GetString("Fumonisin B3")
            .Cells(14, 0).Text = RM.GetString("Mold")
            .Cells(15, 0).Text = RM.GetString("Ergot")
            .Cells(16, 0).Text = RM.GetString("Slaframine")
            .Cells(17, 0).Text = RM.GetString("Patulin")
            .Cells(18, 0).Text = RM.GetString("Citrinin")

            ' With no working group, the value cells are left empty after the clear above.
            If Not IsNothing(workingC) Then
                ' Each value is shown with two decimals and a unit key, so 0.1234 becomes "0.12
                ' mg". The Mold and Citrinin rows use the CFU key instead of mg. The row order
                ' here must match the label rows above.
                .Cells(1, 1).Text = Format(workingC.GIT.Aflatoxin_B1_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(2, 1).Text = Format(workingC.GIT.Aflatoxin_B2_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(3, 1).Text = Format(workingC.GIT.Aflatoxin_G1_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(4, 1).Text = Format(workingC.GIT.Aflatoxin_G2_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(5, 1).Text = Format(workingC.GIT.Vomitoxin_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(6, 1).Text = Format(workingC.GIT.DON_3_Acetyl_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(7, 1).Text = Format(workingC.GIT.DON_15_Acetyl_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(8, 1).Text = Format(workingC.GIT.Zearalenone_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(9, 1).Text = Format(workingC.GIT.Ochratoxin_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(10, 1).Text = Format(workingC.GIT.T2_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(11, 1).Text = Format(workingC.GIT.Fumonisin_B1_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(12, 1).Text = Format(workingC.GIT.Fumonisin_B2_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(13, 1).Text = Format(workingC.GIT.Fumonisin_B3_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(14, 1).Text = Format(workingC.GIT.Mold_Total, "0.00") & " " & RM.GetString("CFU")
                .Cells(15, 1).Text = Format(workingC.GIT.Ergot_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(16, 1).Text = Format(workingC.GIT.Slaframine_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(17, 1).Text = Format(workingC.GIT.Patulin_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(18, 1).Text = Format(workingC.GIT.Citrinin_Total, "0.00") & " " & RM.GetString("CFU")

                ' Rows 1 to 5 use the ppb key. Rows 14 and 18 use the "^^CFU/kg" key, and all
                ' other rows use mg/kg.
                .Cells(1, 2).Text = Format(workingC.GIT.Aflatoxin_B1_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(2, 2).Text = Format(workingC.GIT.Aflatoxin_B2_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(3, 2).Text = Format(workingC.GIT.Aflatoxin_G1_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(4, 2).Text = Format(workingC.GIT.Aflatoxin_G2_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(5, 2).Text = Format(workingC.GIT.Vomitoxin_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(6, 2).Text = Format(workingC.GIT.DON_3_Acetyl_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(7, 2).Text = Format(workingC.GIT.DON_15_Acetyl_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(8, 2).Text = Format(workingC.GIT.Zearalenone_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(9, 2).Text = Format(workingC.GIT.Ochratoxin_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(10, 2).Text = Format(workingC.GIT.T2_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(11, 2).Text = Format(workingC.GIT.Fumonisin_B1_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(12, 2).Text = Format(workingC.GIT.Fumonisin_B2_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(13, 2).Text = Format(workingC.GIT.Fumonisin_B3_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(14, 2).Text = Format(workingC.GIT.Mold_DietConc, "0.00") & " " & RM.GetString("^^CFU/kg")
                .Cells(15, 2).Text = Format(workingC.GIT.Ergot_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(16, 2).Text = Format(workingC.GIT.Slaframine_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(17, 2).Text = Format(workingC.GIT.Patulin_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(18, 2).Text = Format(workingC.GIT.Citrinin_DietConc, "0.00") & " " & RM.GetString("^^CFU/kg")
            End If

            ' Only columns 0 to 2 are sized. Each becomes 1.3 times its preferred width, so a
            ' preferred width of 100 gives 130, and CSng converts the result for the Width
            ' property.
            For i As Integer = 0 To 2
                .Columns(i).Width = CSng(1.3 * .Columns(i).GetPreferredWidth())
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next

            ' Tags the final toxin row at index 18 with "Last Row". If a toxin is added or
            ' removed, this index and the row count of 19 must move together.
            .Rows(18).Tag = "Last Row"

        End With

        AppearanceFunctions.ExtendColumn(fpOutputs, 999, 13, False)

    End Sub

    ''' <summary>
    ''' Prompts for a recipe name, then either creates and assigns a new recipe or copies RName and
    ''' assigns the copy to the group LName/CName. After that it reloads the form for that group and
    ''' can open the feed import.
    ''' </summary>
    Public Sub Create_Recipe(ByVal LName As String, ByVal CName As String, Optional RName As String = "", Optional ShowAddFeeds As Boolean = False)

        Dim RecipeName As String = ""
        Dim ValidInput As Boolean = False
        Dim Suggested_Name As String
        ' Suggests "<group> Recipe" for a new recipe, or "Copy of <source>" when RName names a
        ' recipe to copy.
        If RName = "" Then
            Suggested_Name = CName & " " & RM.GetString("Recipe")
        Else
            Suggested_Name = RM.GetString("Copy of") & " " & RName
        End If

NewEnter:
        ' InputBox returns an empty string on Cancel. Trim means an entry of "  Mix  " is stored
        ' and checked as "Mix".
        RecipeName = Trim(InputBox(RM.GetString("Enter new recipe name:"), RM.GetString("Create Recipe"), Suggested_Name))
        ValidInput = True

        ' An empty or cancelled entry leaves at once, before the form fields and SetUp at the end
        ' are touched.
        If RecipeName = "" Then Exit Sub

        ' Compares against every recipe name on the farm with =. The first match shows one message
        ' and stops the scan.
        For i As Integer = 0 To Farm.Recipes.Count - 1
            If RecipeName = Farm.Recipes(i) Then
                MsgBox(RM.GetString("A recipe with this name already exists on the farm.") & "  " & RM.GetString("Please select another."), vbOKOnly + vbInformation, RM.GetString("Invalid Recipe Name"))
                ValidInput = False
                Exit For
            End If
        Next

        ' The parentheses are passed to IsValidString in its extra list, together with False.
        Dim Other As New List(Of String)
        Other.Add("(")
        Other.Add(")")

        If Not IsValidString(RecipeName, False, Other) Then
            MsgBox(RM.GetString("InvalidCharactersUsed"), vbOKOnly + vbInformation, RM.GetString("Invalid Recipe Name"))
            ValidInput = False
        End If

        ' Both checks run before the re-prompt, so one bad name can produce two messages in a row.
        ' The jump back offers the default suggestion again, not the rejected text.
        If ValidInput = False Then GoTo NewEnter

        If RecipeName <> "" Then

            ' A new recipe is created and then assigned. A copy is assigned with workingC only
            ' when a working group object exists.
            If RName = "" Then
                Action__Create_Recipe(RecipeName, Recipe_Screen_ID)
                Action__Assign_Recipe(RecipeName, LName, CName)
            Else
                Action__Copy_Recipe(RName, RecipeName)
                If IsNothing(workingC) Then
                    Action__Assign_Recipe(RecipeName, LName, CName)
                Else
                    Action__Assign_Recipe(RecipeName, LName, CName, workingC)
                End If
            End If

        End If

Escape:

        ' Records the chosen names on the form before SetUp, and keeps SettingUp True only while
        ' SetUp runs. If InputBox was cancelled, this block is not reached.
        Me.RecipeName = RecipeName
        Me.LocationName = LName
        Me.CattleName = CName
        SettingUp = True
        SetUp(LName, CName)
        SettingUp = False

        ' Calls the import button's click handler directly with no event arguments.
        If ShowAddFeeds = True Then

            btnImportFeeds_Click(Me, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Renames curName after asking for a unique, valid name, then reloads the recipe and puts back
    ''' the fed-to selection index saved at the start.
    ''' </summary>
    Public Sub Rename_Recipe(ByVal curName As String)

        Dim newname As String = ""
        Dim ValidInput As Boolean = False
        Dim savevalue As Integer

        savevalue = cboFedTo.SelectedIndex

        ' Loops until a name passes both checks. Unlike Create_Recipe, the entry is not trimmed
        ' here.
        Do While ValidInput = False

NewEnter:
            newname = InputBox(RM.GetString("Enter new recipe name:"), RM.GetString("Rename Recipe"), curName)
            ValidInput = True

            ' Cancel, an empty entry or the unchanged name jumps past the rename, so nothing is
            ' changed and the selection is not restored.
            If newname = "" Then GoTo Escape
            If newname = curName Then GoTo Escape

            For i As Integer = 0 To Farm.Recipes.Count - 1
                If newname = Farm.Recipes(i) Then
                    MsgBox(RM.GetString("A recipe with this name already exists on the farm.") & "  " & RM.GetString("Please select another."), vbOKOnly + vbInformation, RM.GetString("Invalid Recipe Name"))
                    ValidInput = False
                    Exit For
                End If
            Next

            ' The same extra-character list as in Create_Recipe, rebuilt on each pass.
            Dim Other As New List(Of String)

            Other.Add("(")
            Other.Add(")")

            If Not IsValidString(newname, False, Other) Then
                MsgBox(RM.GetString("InvalidCharactersUsed"), vbOKOnly + vbInformation, RM.GetString("Invalid Recipe Name"))
                ValidInput = False
            End If

        Loop

        ' Reached only with a name that differs from curName and passed both checks.
        Action__Rename_Recipe(curName, newname)
        Me.RecipeName = newname

        SetUp_Recipe_For_Selected_Cattle(True)

        ' Direct_Group_Assignment is True only while the saved index is written back into
        ' cboFedTo.
        Direct_Group_Assignment = True
        cboFedTo.SelectedIndex = savevalue
        Direct_Group_Assignment = False

Escape:

    End Sub

    ''' <summary>
    ''' RecipeName arrives as an Object and is converted with CStr before use.
    ''' </summary>
    Public Sub Delete_Recipe(ByVal RecipeName As Object)

        Dim Response As String

        Response = Action__Delete_Recipe(CStr(RecipeName), Action_Caller.Recipe_Screen, True)

        ' Only an "OK" answer from Action__Delete_Recipe changes the form. Any other response
        ' leaves the names and screen untouched.
        If Response = "OK" Then

            ' Passes the current LocationName and CattleName before they are cleared, so this call
            ' must stay ahead of the resets below. SetUp then runs with empty names.
            Update_Recipe_Screens(CStr(RecipeName), LocationName, CattleName, True)
            LocationName = ""
            CattleName = ""
            Me.RecipeName = ""
            SetUp(LocationName, CattleName)

        End If

    End Sub

#End Region

#Region " Menus "

    ''' <summary>
    ''' Takes the location from the button's Tag and the group from its Text. It does nothing unless
    ''' both are non-empty, and otherwise creates a new recipe and opens the feed import.
    ''' </summary>
    Private Sub cbtnCreateRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtnManageRecipes.Click

        Dim sLoc As String = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
        Dim sCat As String = CType(sender, DevComponents.DotNetBar.ButtonItem).Text

        If sLoc <> "" And sCat <> "" Then

            Create_Recipe(sLoc, sCat, "", True)

        End If

    End Sub

    ''' <summary>
    ''' Empties the eight recipe dropdowns and rebuilds each one as location items with group
    ''' subitems. The refresh ends with SetUp_Recipe_Buttons.
    ''' </summary>
    Public Sub SetUp_Menus()

        Me.tsmCreateRecipe.DropDownItems.Clear()
        Me.tsmAssignRecipe.DropDownItems.Clear()
        Me.tsmSelectRecipe.DropDownItems.Clear()
        Me.tsmCopyRecipe.DropDownItems.Clear()

        Me.con_tsmCreateRecipe.DropDownItems.Clear()
        Me.con_tsmAssignRecipe.DropDownItems.Clear()
        Me.con_tsmSelectRecipe.DropDownItems.Clear()
        Me.con_tsmCopyRecipe.DropDownItems.Clear()

        For Each Loc As Loc In Farm.Locations
            ' Includes a location only if its species is "Cattle" with CattleEnabled set, or
            ' "SheepGoat" with SheepGoats set. All other locations get no menu entries.
            If (Loc.Species = "Cattle" And CattleEnabled) Or (Loc.Species = "SheepGoat" And SheepGoats) Then

                ' One parent item per location in each of the eight menus. The click handlers
                ' later read this item's Text through OwnerItem as the location name.
                Dim CNewItem As New System.Windows.Forms.ToolStripMenuItem
                CNewItem.Text = Loc.Name
                tsmCreateRecipe.DropDownItems.Add(CNewItem)

                Dim ANewItem As New System.Windows.Forms.ToolStripMenuItem
                ANewItem.Text = Loc.Name
                tsmAssignRecipe.DropDownItems.Add(ANewItem)

                Dim SNewItem As New System.Windows.Forms.ToolStripMenuItem
                SNewItem.Text = Loc.Name
                tsmSelectRecipe.DropDownItems.Add(SNewItem)

                Dim CCPNewItem As New System.Windows.Forms.ToolStripMenuItem
                CCPNewItem.Text = Loc.Name
                tsmCopyRecipe.DropDownItems.Add(CCPNewItem)

                Dim ConCNewItem As New System.Windows.Forms.ToolStripMenuItem
                ConCNewItem.Text = Loc.Name
                con_tsmCreateRecipe.DropDownItems.Add(ConCNewItem)

                Dim ConANewItem As New System.Windows.Forms.ToolStripMenuItem
                ConANewItem.Text = Loc.Name
                con_tsmAssignRecipe.DropDownItems.Add(ConANewItem)

                Dim ConSNewItem As New System.Windows.Forms.ToolStripMenuItem
                ConSNewItem.Text = Loc.Name
                con_tsmSelectRecipe.DropDownItems.Add(ConSNewItem)

                Dim ConCCPNewItem As New System.Windows.Forms.ToolStripMenuItem
                ConCCPNewItem.Text = Loc.Name
                con_tsmCopyRecipe.DropDownItems.Add(ConCCPNewItem)

                For Each CattleName As String In Loc.Cattle_Names()

                    ' Checked once per group and reused for both Select menus. A group without a
                    ' recipe gets no Select entry, but still gets Create, Assign and Copy entries.
                    Dim HasSubRecipe As Boolean = FarmDB_Cattle_Has_Recipe(Loc.Name, CattleName)

                    Dim NewItem As New System.Windows.Forms.ToolStripMenuItem
                    NewItem.Text = CattleName
                    CNewItem.DropDownItems.Add(NewItem)
                    ' Each menu pair shares its handler, so the main menu and the con_ menu behave
                    ' the same for the same group.
                    AddHandler NewItem.Click, AddressOf tsmCreateRecipeLocations_Cattle_Click

                    Dim NewItem2 As New System.Windows.Forms.ToolStripMenuItem
                    NewItem2.Text = CattleName
                    ANewItem.DropDownItems.Add(NewItem2)
                    AddHandler NewItem2.Click, AddressOf tsmAssignRecipeLocations_Cattle_Click

                    If HasSubRecipe Then
                        Dim NewItem3 As New System.Windows.Forms.ToolStripMenuItem
                        NewItem3.Text = CattleName
                        SNewItem.DropDownItems.Add(NewItem3)
                        AddHandler NewItem3.Click, AddressOf tsmSelectRecipeLocations_Cattle_Click
                    End If

                    Dim NewItem4 As New System.Windows.Forms.ToolStripMenuItem
                    NewItem4.Text = CattleName
                    CCPNewItem.DropDownItems.Add(NewItem4)
                    AddHandler NewItem4.Click, AddressOf tsmCopyRecipeLocations_Cattle_Click

                    Dim NewItem5 As New System.Windows.Forms.ToolStripMenuItem
                    NewItem5.Text = CattleName
                    ConCNewItem.DropDownItems.Add(NewItem5)
                    AddHandler NewItem5.Click, AddressOf tsmCreateRecipeLocations_Cattle_Click

                    Dim NewItem6 As New System.Windows.Forms.ToolStripMenuItem
                    NewItem6.Text = CattleName
                    ConANewItem.DropDownItems.Add(NewItem6)
                    AddHandler NewItem6.Click, AddressOf tsmAssignRecipeLocations_Cattle_Click

                    If HasSubRecipe Then
                        Dim NewItem7 As New System.Windows.Forms.ToolStripMenuItem
                        NewItem7.Text = CattleName
                        ConSNewItem.DropDownItems.Add(NewItem7)
                        AddHandler NewItem7.Click, AddressOf tsmSelectRecipeLocations_Cattle_Click
                    End If

                    Dim NewItem8 As New System.Windows.Forms.ToolStripMenuItem
                    NewItem8.Text = CattleName
                    ConCCPNewItem.DropDownItems.Add(NewItem8)
                    AddHandler NewItem8.Click, AddressOf tsmCopyRecipeLocations_Cattle_Click

                Next

            End If
        Next

        SetUp_Recipe_Buttons()

    End Sub

    ''' <summary>
    ''' The location is the parent menu item's text and the group is the clicked item's text. A new
    ''' recipe is then created with the feed import shown.
    ''' </summary>
    Sub tsmCreateRecipeLocations_Cattle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Select location that is being created.
        Dim LocationName As String
        Dim CattleName As String

        LocationName = CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Text
        CattleName = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text

        Create_Recipe(LocationName, CattleName, "", True)
    End Sub

    ''' <summary>
    ''' Button version of the create handler. Update_Recipe_Screens runs even when the name prompt
    ''' was cancelled.
    ''' </summary>
    Sub cbtnCreateRecipeLocations_Cattle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Select location that is being created.
        Dim LName As String = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
        Dim CName As String = CType(sender, DevComponents.DotNetBar.ButtonItem).Text

        Create_Recipe(LName, CName, "", True)
        Update_Recipe_Screens(Recipe_Screen_ID, LName, CName)
    End Sub

    ''' <summary>
    ''' Assigns the recipe currently open on the form to the clicked group. It then adds
    ''' "Location.Group" to cboFedTo with Direct_Group_Assignment held True during the Add, and
    ''' reloads the form for that group.
    ''' </summary>
    Sub tsmAssignRecipeLocations_Cattle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim LocationName As String
        Dim CattleName As String

        LocationName = CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Text
        CattleName = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text

        Action__Assign_Recipe(RecipeName, LocationName, CattleName, Nothing, Action_Caller.Recipe_Screen, True)

        Direct_Group_Assignment = True
        cboFedTo.Items.Add(LocationName & "." & CattleName)
        Direct_Group_Assignment = False

        SetUp(LocationName, CattleName)

    End Sub

    ''' <summary>
    ''' Button version of the assign handler, which also calls Update_Recipe_Screens after SetUp.
    ''' </summary>
    Sub cbtnAssignRecipeLocations_Cattle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim LName As String
        Dim CName As String

        LName = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
        CName = CType(sender, DevComponents.DotNetBar.ButtonItem).Text

        Action__Assign_Recipe(RecipeName, LName, CName, Nothing, Action_Caller.Recipe_Screen, True)

        Direct_Group_Assignment = True
        cboFedTo.Items.Add(LName & "." & CName)
        Direct_Group_Assignment = False

        SetUp(LName, CName)

        Update_Recipe_Screens(Recipe_Screen_ID, LName, CName)

    End Sub

    ''' <summary>
    ''' Sets the form-level LocationName and CattleName, not locals, so SetUp and later calls see
    ''' the selected group.
    ''' </summary>
    Sub tsmSelectRecipeLocations_Cattle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LocationName = CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Text
        CattleName = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text

        SetUp(LocationName, CattleName)
    End Sub

    Sub cbtnSelectRecipeLocations_Cattle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LocationName = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
        CattleName = CType(sender, DevComponents.DotNetBar.ButtonItem).Text

        SetUp(LocationName, CattleName)

        Update_Recipe_Screens(Recipe_Screen_ID, LocationName, CattleName)
    End Sub

    ''' <summary>
    ''' Copies the recipe selected in cboRecipe to the clicked group. With no selection, CStr gives
    ''' "", and the user may instead create a new recipe or cancel.
    ''' </summary>
    Sub tsmCopyRecipeLocations_Cattle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim LocationName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Text
        Dim CattleName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text

        Dim Copy_Recipe As String = CStr(cboRecipe.SelectedItem)

        If Copy_Recipe = "" Then
            Dim Response As MsgBoxResult
            Response = MsgBox(RM.GetString("There is currently no selected recipe to copy.") & "  " & RM.GetString("Would you like to create a new recipe for this group?"), vbOKCancel + vbInformation, RM.GetString("Create New Recipe?"))
            If Response = vbOK Then
                Create_Recipe(LocationName, CattleName, "", True)
            Else
                Exit Sub
            End If
        Else
            ' Copy path: ShowAddFeeds keeps its default of False, so the feed import is not opened
            ' after a copy.
            Create_Recipe(LocationName, CattleName, Copy_Recipe)
        End If

    End Sub

    ''' <summary>
    ''' Button version of the copy handler. Update_Recipe_Screens is skipped only when the user
    ''' cancels the offer to create a new recipe.
    ''' </summary>
    Sub cbtnCopyRecipeLocations_Cattle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim LName As String = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
        Dim CName As String = CType(sender, DevComponents.DotNetBar.ButtonItem).Text

        Dim Copy_Recipe As String = CStr(cboRecipe.SelectedItem)

        If Copy_Recipe = "" Then
            Dim Response As MsgBoxResult
            Response = MsgBox(RM.GetString("There is currently no selected recipe to copy.") & "  " & RM.GetString("Would you like to create a new recipe for this group?"), vbOKCancel + vbInformation, RM.GetString("Create New Recipe?"))
            If Response = vbOK Then
                Create_Recipe(LName, CName, "", True)
            Else
                Exit Sub
            End If
        Else
            Create_Recipe(LName, CName, Copy_Recipe)
        End If

        Update_Recipe_Screens(Recipe_Screen_ID, LName, CName)

    End Sub

#End Region


End Class

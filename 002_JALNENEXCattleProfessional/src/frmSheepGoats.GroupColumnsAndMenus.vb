' Fills and maintains the sheep and goat grid on the form and rebuilds the group menus and toolbar
' buttons to match the farm data. SetUp_Group_Column writes one group into one column as a fixed
' stack of rows, from the location in row 0 down to the water source in row 22. It also locks or
' unlocks cells according to the group's animal type. Delete_Group_Column removes a group's column
' from the first sheet and from the sheet named after its location, then reformats each changed
' sheet through Customize_Sheet. SetUp_Menus_and_Buttons reads the active sheet and the shared
' Farm object and rebuilds every group submenu from scratch, so it has to be called again after
' any group or location is added, renamed, moved or removed.
Imports System.Management
Imports Cattle_Data_Objects
Partial Public Class frmSheepGoats
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes one group into column col of Sheet, one property per row, starting at row 0. The row
    ''' counter is bumped after each property, so the order of the blocks below is the row layout
    ''' other code reads back: 0 location, 1 recipe, 2 animal type, 3 meat breed, 4 head count, 5
    ''' age, 6 days pregnant, 7 days since calving, 8 calving interval, 9 CBW, 10 AOFC, 11-13 milk
    ''' yield, fat and protein, 14-16 BCS, target BCS and days to target, 17 hair depth, 18 clean
    ''' wool, 19 mean FBW, 20 mature FBW, 21 ADG, 22 water source.
    ''' </summary>
    Public Sub SetUp_Group_Column(Sheet As FarPoint.Win.Spread.SheetView, col As Integer, LocationName As String, GroupName As String)
        Dim Allow_Data_Entry As Boolean, Locked_Recipe As Boolean
        Dim row As Integer = 0, Cell_Value As String
        ' The group is looked up first by location name, then by group name within that location.
        Dim an_Animal_Group As Cattle_Group = Farm.Locations(LocationName).Cattle(GroupName)
        ' Lactating types unlock the milk and days-since-calving rows; growing types lock the
        ' pregnancy, calving interval, CBW and AOFC rows. Any type not listed leaves both flags
        ' False, which is the same result as a dry group.
        Select Case an_Animal_Group.AnimalType
            Case "Lactating Sheep", "Lactating Goat"
                Allow_Data_Entry = True : Locked_Recipe = False
            Case "Dry Sheep", "Dry Goat"
                Allow_Data_Entry = False : Locked_Recipe = False
            Case "Growing Sheep", "Growing Goat"
                Allow_Data_Entry = False : Locked_Recipe = True
        End Select

        ' Cell_Value is True only for the three sheep types, and it decides further down whether
        ' the clean wool row can be edited. Goat types and any other type get False.
        Select Case an_Animal_Group.AnimalType
            Case "Lactating Sheep", "Dry Sheep", "Growing Sheep"
                Cell_Value = True
            Case Else
                Cell_Value = False
        End Select
        With Sheet
            ' The header label holds the group name and row 0 holds the location.
            ' Delete_Group_Column needs both to find this column again, because the same group
            ' name can appear under different locations.
            .ColumnHeader.Columns(col).Label = an_Animal_Group.Name
            .Cells(row, col).Value = an_Animal_Group.Location
            row += 1

            Dim rcButton As New FarPoint.Win.Spread.CellType.ButtonCellType
            rcButton.Text = an_Animal_Group.Recipe
            rcButton.TwoState = False

            ' A recipe that is blank or only whitespace gets a locked plain text cell, so there is
            ' no button to click. A recipe with any other text becomes an unlocked button showing
            ' that recipe.
            If Trim(an_Animal_Group.Recipe) <> "" Then
                .Cells(row, col).CellType = rcButton
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).CellType = txtCell
                .Cells(row, col).Value = an_Animal_Group.Recipe
                .Cells(row, col).Locked = True
            End If
            row += 1
            ' The stored animal type goes through CultureSpecificVal before display, while the
            ' Select Case blocks above test the stored value.
            .Cells(row, col).Value = CultureSpecificVal(an_Animal_Group.AnimalType)
            row += 1
            .Cells(row, col).Value = an_Animal_Group.Meat_Breed
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = an_Animal_Group.NumAnimals
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = an_Animal_Group.Age
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = an_Animal_Group.DaysPreg
            ' Rows 6, 8, 9 and 10 follow Locked_Recipe, so they are locked only for growing sheep
            ' and goats.
            If Locked_Recipe Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = an_Animal_Group.DaysSinceCalving
            ' Rows 7, 11, 12 and 13 follow Allow_Data_Entry, so they are editable only for
            ' lactating sheep and goats.
            If Allow_Data_Entry = True Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = an_Animal_Group.CalvingInterval
            If Locked_Recipe Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            ' CBW is rounded to a whole number before DisplayWeight is applied. For example, a
            ' stored 64.6 is passed on as 65.
            .Cells(row, col).Value = DisplayWeight(Math.Round(an_Animal_Group.CBW, 0))
            If Locked_Recipe Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = an_Animal_Group.AOFC
            If Locked_Recipe Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If
            row += 1
            .Cells(row, col).CellType = Decimal1Cell
            .Cells(row, col).Value = DisplayWeight(an_Animal_Group.MilkProduction)
            If Allow_Data_Entry = True Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = an_Animal_Group.MilkFat
            If Allow_Data_Entry = True Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = an_Animal_Group.MilkProtein
            If Allow_Data_Entry = True Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If
            'BCS Score should reflect the current animal state.
            row += 1
            ' The three BCS rows and the meat breed, head count and age rows are not locked or
            ' unlocked here, so they keep whatever lock state the cell already had.
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = an_Animal_Group.BCS5
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = an_Animal_Group.Target_BCS5
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = an_Animal_Group.DaysToReachTargetBCS
            row += 1
            ' Hair depth shows as a whole number in metric units and with two decimals otherwise.
            If My.Settings.Metric = True Then
                .Cells(row, col).CellType = Decimal0Cell
            Else
                .Cells(row, col).CellType = Decimal2Cell
            End If
            .Cells(row, col).Value = DisplayExtraSmDepth(an_Animal_Group.HairDepth)
            row += 1
            ' Clean wool shows as a whole number in metric units and with three decimals
            ' otherwise.
            If My.Settings.Metric = True Then
                .Cells(row, col).CellType = Decimal0Cell
            Else
                .Cells(row, col).CellType = Decimal3Cell
            End If
            .Cells(row, col).Value = Display_g_OR_lbs(an_Animal_Group.CleanWool)
            'best to allow user to create their own values.
            If Cell_Value = True Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If
            row += 1
            ' The FBW and ADG rows all pass through DisplayWeight; ADG keeps three decimals.
            .Cells(row, col).CellType = Decimal1Cell
            .Cells(row, col).Value = DisplayWeight(an_Animal_Group.MeanFBW)
            row += 1
            .Cells(row, col).CellType = Decimal1Cell
            .Cells(row, col).Value = DisplayWeight(an_Animal_Group.MatureFBW)
            row += 1
            .Cells(row, col).CellType = Decimal3Cell
            .Cells(row, col).Value = DisplayWeight(an_Animal_Group.ADG)

            'Enter Water Source
            row += 1
            ' The water source combo is offered only when the farm has at least one source. A
            ' stored "None" or a blank value is shown as the localized "None" text. With no
            ' sources, the row becomes a locked text cell that always reads "None".
            If Farm.WaterSources.Count > 0 Then
                .Cells(row, col).CellType = cboWaterSources
                If an_Animal_Group.WaterSource = "None" Or Trim(an_Animal_Group.WaterSource) = "" Then
                    .Cells(row, col).Value = rm.GetString("None")
                Else
                    .Cells(row, col).Value = an_Animal_Group.WaterSource
                End If
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).CellType = txtCell
                .Cells(row, col).Value = rm.GetString("None")
                .Cells(row, col).Locked = True
            End If
            row += 1
        End With
    End Sub

    ''' <summary>
    ''' Removes a group's column from the all-locations sheet at index 0 and from the sheet whose
    ''' name equals LocationName. In each sheet only the first column whose header matches GroupName
    ''' and whose row 0 matches LocationName is removed. If nothing matches, that sheet is left as
    ''' it is.
    ''' </summary>
    Public Sub Delete_Group_Column(LocationName As String, GroupName As String)
        Dim SheetIndex As Integer = -1, i As Integer
        Dim colIndex As Integer = -1
        With fpSheepGoats.Sheets(0)
            For i = 0 To .Columns.Count - 1
                ' Both tests are needed because sheet 0 can hold groups with the same name from
                ' different locations.
                If .ColumnHeader.Columns(i).Label = GroupName And .Cells(0, i).Value = LocationName Then
                    colIndex = i
                    Exit For
                End If
            Next
            If colIndex >= 0 Then
                .Columns.Remove(colIndex, 1)
                ' Customize_Sheet runs only after a column was actually removed.
                Customize_Sheet(fpSheepGoats.Sheets(0))
            End If
        End With
        ' The location sheet search runs only when there is more than one sheet; with a single
        ' sheet, SheetIndex stays -1.
        If fpSheepGoats.Sheets.Count > 1 Then
            For i = 0 To fpSheepGoats.Sheets.Count - 1
                If fpSheepGoats.Sheets(i).SheetName = LocationName Then
                    SheetIndex = i
                    Exit For
                End If
            Next
        End If
        colIndex = -1
        ' Requiring SheetIndex > 0 keeps sheet 0 from being handled a second time if a location
        ' shared its name.
        If SheetIndex > 0 Then
            With fpSheepGoats.Sheets(SheetIndex)
                For i = 0 To .Columns.Count - 1
                    If .ColumnHeader.Columns(i).Label = GroupName And .Cells(0, i).Value = LocationName Then
                        colIndex = i
                        Exit For
                    End If
                Next
                If colIndex >= 0 Then
                    .Columns.Remove(colIndex, 1)
                    Customize_Sheet(fpSheepGoats.Sheets(SheetIndex))
                End If
            End With
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the group submenus of the main menu and the toolbar buttons for the active sheet.
    ''' On the all-locations view, items are nested by location and then by group. On a single
    ''' location sheet, items list only that location's groups. Nothing happens when no sheet is
    ''' active.
    ''' </summary>
    Public Sub SetUp_Menus_and_Buttons()
        Dim SheetIndex As Integer
        Dim SheetName As String
        SheetIndex = fpSheepGoats.ActiveSheetIndex
        If SheetIndex >= 0 Then
            SheetName = fpSheepGoats.Sheets(SheetIndex).SheetName

            Dim BarnFound As Boolean = False
            ' When Farm.Locations is Nothing, or the sheet name is not a location name, BarnFound
            ' stays False and the all-locations view is used.
            If Not IsNothing(Farm.Locations) AndAlso Farm.Location_Names.Count > 0 Then
                For i As Integer = 0 To Farm.Location_Names.Count - 1
                    If SheetName = Farm.Location_Names(i) Then
                        BarnFound = True
                        Exit For
                    End If
                Next
            End If
            ' The fallback also resets SheetIndex to 0, matching the first sheet.
            If Not BarnFound Then SheetIndex = 0 : SheetName = rm.GetString("All Barns & Lots")

            ' Every submenu is emptied before rebuilding, so repeated calls do not pile up
            ' duplicate items or handlers on the parent items.
            tsmCreateNewGroup.DropDownItems.Clear()
            tsmRenameGroup.DropDownItems.Clear()
            tsmCutGroup.DropDownItems.Clear()
            tsmCopyGroup.DropDownItems.Clear()
            tsmDeleteGroup.DropDownItems.Clear()

            tbtnCreateGroup.SubItems.Clear()
            tbtnRenameGroup.SubItems.Clear()
            tbtnCopyGroup.SubItems.Clear()
            tbtnCutGroup.SubItems.Clear()
            tbtnPasteGroup.SubItems.Clear()
            tbtnDeleteGroup.SubItems.Clear()
            tbtnADGCalculator.SubItems.Clear()

            If SheetName = rm.GetString("All Barns & Lots") Then
                tsmCreateNewGroup.ShowDropDown()

                ' Locations are walked by index. Farm.Locations(p) is read positionally while
                ' Farm.Location_Names(p) supplies the name, so both collections are taken to be in
                ' the same order.
                For p As Integer = 0 To Farm.Location_Names.Count - 1
                    Select Case Farm.Locations(p).AnimalType

                        ' Only locations whose animal type is one of the six sheep or goat types
                        ' get entries. Other locations are skipped.
                        Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                            ' Of the per-location menu items, only the create item gets a click
                            ' handler here. The rename, cut, copy and delete location items act as
                            ' containers for the group items added below.
                            Dim tsmCreateNewGroupBarn As New System.Windows.Forms.ToolStripMenuItem
                            tsmCreateNewGroupBarn.Text = Farm.Location_Names(p)
                            tsmCreateNewGroup.DropDownItems.Add(tsmCreateNewGroupBarn)
                            AddHandler tsmCreateNewGroupBarn.Click, AddressOf mnuCreateGroupLocation_Click

                            Dim tsmRenameGroupBarn As New System.Windows.Forms.ToolStripMenuItem
                            tsmRenameGroupBarn.Text = Farm.Location_Names(p)
                            tsmRenameGroup.DropDownItems.Add(tsmRenameGroupBarn)

                            Dim tsmCutGroupBarn As New System.Windows.Forms.ToolStripMenuItem
                            tsmCutGroupBarn.Text = Farm.Location_Names(p)
                            tsmCutGroup.DropDownItems.Add(tsmCutGroupBarn)

                            Dim tsmCopyGroupBarn As New System.Windows.Forms.ToolStripMenuItem
                            tsmCopyGroupBarn.Text = Farm.Location_Names(p)
                            tsmCopyGroup.DropDownItems.Add(tsmCopyGroupBarn)

                            Dim tsmDeleteGroupBarn As New System.Windows.Forms.ToolStripMenuItem
                            tsmDeleteGroupBarn.Text = Farm.Location_Names(p)
                            tsmDeleteGroup.DropDownItems.Add(tsmDeleteGroupBarn)

                            'Control Panel

                            Dim tbtnCreateGroupBarn As New DevComponents.DotNetBar.ButtonItem
                            ' On the toolbar, create and paste act at the location level, so only
                            ' those location buttons get handlers. The location is read from the
                            ' button text.
                            AddHandler tbtnCreateGroupBarn.Click, AddressOf tbtnCreateGroupLocation_Click

                            Dim tbtnRenameGroupBarn As New DevComponents.DotNetBar.ButtonItem

                            Dim tbtnCopyGroupBarn As New DevComponents.DotNetBar.ButtonItem

                            Dim tbtnCutGroupBarn As New DevComponents.DotNetBar.ButtonItem


                            Dim tbtnPasteGroupBarn As New DevComponents.DotNetBar.ButtonItem
                            AddHandler tbtnPasteGroupBarn.Click, AddressOf tbtnPasteGroupLocation_Click
                            Dim tbtnDeleteGroupBarn As New DevComponents.DotNetBar.ButtonItem

                            Dim tbtnADGCalculatorBarn As New DevComponents.DotNetBar.ButtonItem

                            tbtnCreateGroupBarn.Text = Farm.Location_Names(p)
                            tbtnRenameGroupBarn.Text = Farm.Location_Names(p)
                            tbtnCopyGroupBarn.Text = Farm.Location_Names(p)
                            tbtnCutGroupBarn.Text = Farm.Location_Names(p)
                            tbtnPasteGroupBarn.Text = Farm.Location_Names(p)
                            tbtnADGCalculatorBarn.Text = Farm.Location_Names(p)
                            tbtnDeleteGroupBarn.Text = Farm.Location_Names(p)

                            ' Each group in the location whose species is not "Cattle" gets
                            ' rename, cut, copy and delete entries. On the toolbar, the Tag
                            ' carries the location name, since group names alone can repeat across
                            ' locations.
                            For Each bg As String In Farm.Locations(Farm.Location_Names(p)).Cattle_Names
                                If Farm.Locations(Farm.Location_Names(p)).Get_Group(bg).Species <> "Cattle" Then
                                    Dim tsmRenameGroupBarnName As New System.Windows.Forms.ToolStripMenuItem
                                    tsmRenameGroupBarnName.Text = bg
                                    tsmRenameGroupBarn.DropDownItems.Add(tsmRenameGroupBarnName)
                                    ' The Location_Name handlers are used in this branch; the
                                    ' single-location branch uses the _Name_Click handlers
                                    ' instead.
                                    AddHandler tsmRenameGroupBarnName.Click, AddressOf tsmRenameGroupLocation_Name_Click
                                    Dim tbtnRenameGroupBarnName As New DevComponents.DotNetBar.ButtonItem
                                    tbtnRenameGroupBarnName.Text = bg
                                    tbtnRenameGroupBarnName.Tag = Farm.Location_Names(p)
                                    AddHandler tbtnRenameGroupBarnName.Click, AddressOf tbtnRenameGroup_Click
                                    tbtnRenameGroupBarn.SubItems.Add(tbtnRenameGroupBarnName)

                                    Dim tbtnCopyGroupBarnName As New DevComponents.DotNetBar.ButtonItem
                                    tbtnCopyGroupBarnName.Text = bg
                                    tbtnCopyGroupBarnName.Tag = Farm.Location_Names(p)
                                    AddHandler tbtnCopyGroupBarnName.Click, AddressOf tbtnCopyGroup_Click
                                    tbtnCopyGroupBarn.SubItems.Add(tbtnCopyGroupBarnName)

                                    Dim tbtnCutGroupBarnName As New DevComponents.DotNetBar.ButtonItem
                                    tbtnCutGroupBarnName.Text = bg
                                    tbtnCutGroupBarnName.Tag = Farm.Location_Names(p)
                                    AddHandler tbtnCutGroupBarnName.Click, AddressOf tbtnCutGroup_Click
                                    tbtnCutGroupBarn.SubItems.Add(tbtnCutGroupBarnName)

                                    Dim tbtnDeleteGroupBarnName As New DevComponents.DotNetBar.ButtonItem
                                    tbtnDeleteGroupBarnName.Text = bg
                                    tbtnDeleteGroupBarnName.Tag = Farm.Location_Names(p)
                                    AddHandler tbtnDeleteGroupBarnName.Click, AddressOf tbtnDeleteGroup_Click
                                    tbtnDeleteGroupBarn.SubItems.Add(tbtnDeleteGroupBarnName)

                                    Dim AnimalType As String = Farm.Locations(p).Cattle(bg).AnimalType
                                    ' The ADG calculator lists only groups that are neither
                                    ' Growing Sheep nor Growing Goat.
                                    If AnimalType <> "Growing Sheep" And AnimalType <> "Growing Goat" Then
                                        Dim tbtnADGCalculatorBarnName As New DevComponents.DotNetBar.ButtonItem
                                        tbtnADGCalculatorBarnName.Text = bg
                                        tbtnADGCalculatorBarnName.Tag = Farm.Location_Names(p)
                                        AddHandler tbtnADGCalculatorBarnName.Click, AddressOf tbtnADGCalculator_Click
                                        tbtnADGCalculatorBarn.SubItems.Add(tbtnADGCalculatorBarnName)
                                    End If

                                    Dim tsmCutGroupBarnName As New System.Windows.Forms.ToolStripMenuItem
                                    tsmCutGroupBarnName.Text = bg
                                    tsmCutGroupBarn.DropDownItems.Add(tsmCutGroupBarnName)
                                    AddHandler tsmCutGroupBarnName.Click, AddressOf tsmCutGroupLocation_Name_Click

                                    Dim tsmCopyGroupBarnName As New System.Windows.Forms.ToolStripMenuItem
                                    tsmCopyGroupBarnName.Text = bg
                                    tsmCopyGroupBarn.DropDownItems.Add(tsmCopyGroupBarnName)
                                    AddHandler tsmCopyGroupBarnName.Click, AddressOf tsmCopyGroupLocation_Name_Click

                                    Dim tsmDeleteGroupBarnName As New System.Windows.Forms.ToolStripMenuItem
                                    tsmDeleteGroupBarnName.Text = bg
                                    tsmDeleteGroupBarn.DropDownItems.Add(tsmDeleteGroupBarnName)
                                    AddHandler tsmDeleteGroupBarnName.Click, AddressOf tsmDeleteGroupLocation_Name_Click
                                End If
                            Next
                            ' Location buttons are attached to the toolbar parents only after
                            ' their group subitems are filled.
                            tbtnCreateGroup.SubItems.Add(tbtnCreateGroupBarn)
                            tbtnRenameGroup.SubItems.Add(tbtnRenameGroupBarn)
                            tbtnCopyGroup.SubItems.Add(tbtnCopyGroupBarn)
                            tbtnCutGroup.SubItems.Add(tbtnCutGroupBarn)
                            tbtnPasteGroup.SubItems.Add(tbtnPasteGroupBarn)
                            tbtnDeleteGroup.SubItems.Add(tbtnDeleteGroupBarn)

                            ' GrowingOnly becomes True as soon as one group in the location has a
                            ' type other than Growing Sheep or Growing Goat. Only then is the
                            ' location's ADG button added. A location with no groups, or only
                            ' growing groups, gets no ADG entry.
                            Dim GrowingOnly As Boolean = False

                            If Farm.Locations(p).Cattle_Groups.Count > 0 Then
                                For g As Integer = 0 To Farm.Locations(p).Cattle_Groups.Count - 1
                                    If Farm.Locations(p).Cattle_Groups(g).AnimalType <> "Growing Sheep" And _
                                        Farm.Locations(p).Cattle_Groups(g).AnimalType <> "Growing Goat" Then
                                        GrowingOnly = True
                                        Exit For
                                    End If
                                Next
                            End If


                            If GrowingOnly Then
                                tbtnADGCalculator.SubItems.Add(tbtnADGCalculatorBarn)
                            End If

                    End Select
                Next
            Else
                ' On a single location sheet there is no choice of location for a new group, so
                ' the create submenu is hidden.
                tsmCreateNewGroup.HideDropDown()
                ' SheetName is a confirmed location name here, because BarnFound was True.
                For Each bg As String In Farm.Locations(SheetName).Cattle_Names

                    ' Same filter as in the all-locations branch: groups whose species is "Cattle"
                    ' get no entries.
                    If Farm.Locations(SheetName).Get_Group(bg).Species <> "Cattle" Then

                        Dim tsmRenameGroupBarnName As New System.Windows.Forms.ToolStripMenuItem
                        tsmRenameGroupBarnName.Text = bg
                        tsmRenameGroup.DropDownItems.Add(tsmRenameGroupBarnName)
                        AddHandler tsmRenameGroupBarnName.Click, AddressOf tsmRenameGroup_Name_Click

                        Dim tbtnRenameGroupBarnName As New DevComponents.DotNetBar.ButtonItem
                        tbtnRenameGroupBarnName.Text = bg
                        ' The Tag is the sheet name, which equals the location name, so the
                        ' toolbar handlers get the same information as in the all-locations
                        ' branch.
                        tbtnRenameGroupBarnName.Tag = SheetName
                        AddHandler tbtnRenameGroupBarnName.Click, AddressOf tbtnRenameGroup_Click
                        tbtnRenameGroup.SubItems.Add(tbtnRenameGroupBarnName)

                        Dim tbtnCopyGroupBarnName As New DevComponents.DotNetBar.ButtonItem
                        tbtnCopyGroupBarnName.Text = bg
                        tbtnCopyGroupBarnName.Tag = SheetName
                        AddHandler tbtnCopyGroupBarnName.Click, AddressOf tbtnCopyGroup_Click
                        tbtnCopyGroup.SubItems.Add(tbtnCopyGroupBarnName)

                        Dim tbtnCutGroupBarnName As New DevComponents.DotNetBar.ButtonItem
                        tbtnCutGroupBarnName.Text = bg
                        tbtnCutGroupBarnName.Tag = SheetName
                        AddHandler tbtnCutGroupBarnName.Click, AddressOf tbtnCutGroup_Click
                        tbtnCutGroup.SubItems.Add(tbtnCutGroupBarnName)

                        Dim tbtnDeleteGroupBarnName As New DevComponents.DotNetBar.ButtonItem
                        tbtnDeleteGroupBarnName.Text = bg
                        tbtnDeleteGroupBarnName.Tag = SheetName
                        AddHandler tbtnDeleteGroupBarnName.Click, AddressOf tbtnDeleteGroup_Click
                        tbtnDeleteGroup.SubItems.Add(tbtnDeleteGroupBarnName)

                        Dim AnimalType As String = Farm.Locations(SheetName).Cattle(bg).AnimalType
                        ' As in the all-locations branch, growing sheep and goat groups get no ADG
                        ' calculator entry.
                        If AnimalType <> "Growing Sheep" And AnimalType <> "Growing Goat" Then
                            Dim tbtnADGCalculatorBarnName As New DevComponents.DotNetBar.ButtonItem
                            tbtnADGCalculatorBarnName.Text = bg
                            tbtnADGCalculatorBarnName.Tag = SheetName
                            AddHandler tbtnADGCalculatorBarnName.Click, AddressOf tbtnADGCalculator_Click
                            tbtnADGCalculator.SubItems.Add(tbtnADGCalculatorBarnName)
                        End If

                        Dim tsmCutGroupBarnName As New System.Windows.Forms.ToolStripMenuItem
                        tsmCutGroupBarnName.Text = bg
                        tsmCutGroup.DropDownItems.Add(tsmCutGroupBarnName)
                        ' The cut, copy and delete menu items use the handlers that work within
                        ' the current location.
                        AddHandler tsmCutGroupBarnName.Click, AddressOf tsmCutGroup_Name_Click

                        Dim tsmCopyGroupBarnName As New System.Windows.Forms.ToolStripMenuItem
                        tsmCopyGroupBarnName.Text = bg
                        tsmCopyGroup.DropDownItems.Add(tsmCopyGroupBarnName)
                        AddHandler tsmCopyGroupBarnName.Click, AddressOf tsmCopyGroup_Name_Click

                        Dim tsmDeleteGroupBarnName As New System.Windows.Forms.ToolStripMenuItem
                        tsmDeleteGroupBarnName.Text = bg
                        tsmDeleteGroup.DropDownItems.Add(tsmDeleteGroupBarnName)
                        AddHandler tsmDeleteGroupBarnName.Click, AddressOf tsmDeleteGroup_Name_Click
                    End If
                Next
            End If
            ' Paste is enabled on the menu, the toolbar and the context menu only while SG_clipGroup
            ' holds a cut or copied group.
            If IsNothing(SG_clipGroup) Then
                tsmPasteGroup.Enabled = False : tbtnPasteGroup.Enabled = False
                con_tsmPasteGroup.Enabled = False
            Else
                tsmPasteGroup.Enabled = True : tbtnPasteGroup.Enabled = True
                con_tsmPasteGroup.Enabled = True
            End If
            ' The toolbar layout is recalculated after its subitems change, so the rebuilt buttons
            ' are measured and drawn correctly.
            Sheep_Goat_Bar.RecalcLayout()
        End If
    End Sub


End Class

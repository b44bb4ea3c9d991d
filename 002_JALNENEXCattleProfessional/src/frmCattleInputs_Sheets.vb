' Part of the cattle inputs form. It sets the allowed input ranges for each animal type into
' shared min/max fields. It rebuilds the water source dropdown from Farm.WaterSources and rewrites
' the tagged water source row on every sheet of the fpCattleInputs grid. It copies each cattle
' group's notes onto its column header. Menu and toolbar handlers for create, rename, cut, copy,
' paste and delete work out a location name and a group name, taken from the clicked item's text,
' its owner item, its Tag or the active sheet's name. They then pass those names to the matching
' Cattle_* routine, and no handler acts on the "All Barns & Lots" sheet name as a location.
Imports System.Resources
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode
Imports System.Math
Imports FarPoint.Win

Partial Public Class frmCattleInputs
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes every range field in one go from the animal type string. An AnimalType that matches
    ''' none of the five Case labels changes nothing, so the fields keep whatever ranges the
    ''' previous call (or their initial values) left.
    ''' </summary>
    Public Sub SetMinMaxValues(ByVal AnimalType As String)

        Select Case AnimalType
            ' Both lactating types share one set of ranges. The Dual Purpose block below repeats
            ' these values exactly, so keep the two blocks in step when editing.
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                Age_MIN = 18 : Age_MAX = 240
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9 : CalvingInterval_MAX = 60
                CBW_MIN = 20 : CBW_MAX = 75
                AOFC_MIN = 15 : AOFC_MAX = 72
                MilkProduction_MIN = 0 : MilkProduction_MAX = 200
                MilkFat_MIN = 0 : MilkFat_MAX = 10
                MilkProtein_MIN = 0 : MilkProtein_MAX = 10
                MilkLactose_MIN = 0 : MilkLactose_MAX = 10

                ' In every case the Actual_ milk ranges copy the plain milk ranges one for one;
                ' change both pairs together.
                Actual_MilkProduction_MIN = 0 : Actual_MilkProduction_MAX = 200
                Actual_MilkFat_MIN = 0 : Actual_MilkFat_MAX = 10
                Actual_MilkProtein_MIN = 0 : Actual_MilkProtein_MAX = 10
                Actual_MilkLactose_MIN = 0 : Actual_MilkLactose_MAX = 10

                ' Each full-weight (FBW) bound sits about 4% above its matching SBW bound: 200
                ' becomes 208, 1500 becomes 1563, and for young stock 25 becomes 26. Keep that
                ' step when adjusting either side.
                MeanSBW_MIN = 200 : MeanSBW_MAX = 1500
                MeanFBW_MIN = 208 : MeanFBW_MAX = 1563
                MatureSBW_MIN = 200 : MatureSBW_MAX = 1500
                MatureFBW_MIN = 208 : MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200 : PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200 : PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208 : PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208 : PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200 : FinalSBW_MAX = 1500
                FinalFBW_MIN = 208 : FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10 : FinalBodyFat_MAX = 50

            ' Same as the lactating ranges, except that milk production has a max of 0. The only
            ' value that passes the range is 0, while fat, protein and lactose still allow 0 to
            ' 10.
            Case "Dry Cow"
                Age_MIN = 18 : Age_MAX = 240
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9 : CalvingInterval_MAX = 60
                CBW_MIN = 20 : CBW_MAX = 75
                AOFC_MIN = 15 : AOFC_MAX = 72
                MilkProduction_MIN = 0 : MilkProduction_MAX = 0
                MilkFat_MIN = 0 : MilkFat_MAX = 10
                MilkProtein_MIN = 0 : MilkProtein_MAX = 10
                MilkLactose_MIN = 0 : MilkLactose_MAX = 10

                Actual_MilkProduction_MIN = 0 : Actual_MilkProduction_MAX = 0
                Actual_MilkFat_MIN = 0 : Actual_MilkFat_MAX = 10
                Actual_MilkProtein_MIN = 0 : Actual_MilkProtein_MAX = 10
                Actual_MilkLactose_MIN = 0 : Actual_MilkLactose_MAX = 10

                MeanSBW_MIN = 200 : MeanSBW_MAX = 1500
                MeanFBW_MIN = 208 : MeanFBW_MAX = 1563
                MatureSBW_MIN = 200 : MatureSBW_MAX = 1500
                MatureFBW_MIN = 208 : MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200 : PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200 : PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208 : PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208 : PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200 : FinalSBW_MAX = 1500
                FinalFBW_MIN = 208 : FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10 : FinalBodyFat_MAX = 50

            ' Unlike the cow types, age may start at 1, days since calving is fixed at 0 and
            ' calving interval may be 0. Weight minimums drop to 25/26, so light animals pass.
            Case "Replacement Heifer"
                Age_MIN = 1 : Age_MAX = 240
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0 : CalvingInterval_MAX = 60
                CBW_MIN = 20 : CBW_MAX = 75
                AOFC_MIN = 15 : AOFC_MAX = 72
                MilkProduction_MIN = 0 : MilkProduction_MAX = 0
                MilkFat_MIN = 0 : MilkFat_MAX = 10
                MilkProtein_MIN = 0 : MilkProtein_MAX = 10
                MilkLactose_MIN = 0 : MilkLactose_MAX = 10

                Actual_MilkProduction_MIN = 0 : Actual_MilkProduction_MAX = 0
                Actual_MilkFat_MIN = 0 : Actual_MilkFat_MAX = 10
                Actual_MilkProtein_MIN = 0 : Actual_MilkProtein_MAX = 10
                Actual_MilkLactose_MIN = 0 : Actual_MilkLactose_MAX = 10

                MeanSBW_MIN = 25 : MeanSBW_MAX = 1500
                MeanFBW_MIN = 26 : MeanFBW_MAX = 1563
                MatureSBW_MIN = 25 : MatureSBW_MAX = 1500
                MatureFBW_MIN = 26 : MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 25 : PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 25 : PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 26 : PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 26 : PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 25 : FinalSBW_MAX = 1500
                FinalFBW_MIN = 26 : FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10 : FinalBodyFat_MAX = 50

            ' Pregnancy, days since calving, CBW, AOFC and milk production all collapse to a 0 to
            ' 0 range, so zero is the only accepted value for them. Weights use the same low
            ' minimums as replacement heifers.
            Case "Growing/Finishing"
                Age_MIN = 1 : Age_MAX = 240
                DaysPreg_MIN = 0 : DaysPreg_MAX = 0
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0 : CalvingInterval_MAX = 60
                CBW_MIN = 0 : CBW_MAX = 0
                AOFC_MIN = 0 : AOFC_MAX = 0
                MilkProduction_MIN = 0 : MilkProduction_MAX = 0
                MilkFat_MIN = 0 : MilkFat_MAX = 10
                MilkProtein_MIN = 0 : MilkProtein_MAX = 10
                MilkLactose_MIN = 0 : MilkLactose_MAX = 10

                Actual_MilkProduction_MIN = 0 : Actual_MilkProduction_MAX = 0
                Actual_MilkFat_MIN = 0 : Actual_MilkFat_MAX = 10
                Actual_MilkProtein_MIN = 0 : Actual_MilkProtein_MAX = 10
                Actual_MilkLactose_MIN = 0 : Actual_MilkLactose_MAX = 10

                MeanSBW_MIN = 25 : MeanSBW_MAX = 1500
                MeanFBW_MIN = 26 : MeanFBW_MAX = 1563
                MatureSBW_MIN = 25 : MatureSBW_MAX = 1500
                MatureFBW_MIN = 26 : MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 25 : PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 25 : PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 26 : PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 26 : PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 25 : FinalSBW_MAX = 1500
                FinalFBW_MIN = 26 : FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10 : FinalBodyFat_MAX = 50

            ' Identical to the lactating cow block in every field.
            Case "Dual Purpose"
                Age_MIN = 18 : Age_MAX = 240
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9 : CalvingInterval_MAX = 60
                CBW_MIN = 20 : CBW_MAX = 75
                AOFC_MIN = 15 : AOFC_MAX = 72
                MilkProduction_MIN = 0 : MilkProduction_MAX = 200
                MilkFat_MIN = 0 : MilkFat_MAX = 10
                MilkProtein_MIN = 0 : MilkProtein_MAX = 10
                MilkLactose_MIN = 0 : MilkLactose_MAX = 10

                Actual_MilkProduction_MIN = 0 : Actual_MilkProduction_MAX = 200
                Actual_MilkFat_MIN = 0 : Actual_MilkFat_MAX = 10
                Actual_MilkProtein_MIN = 0 : Actual_MilkProtein_MAX = 10
                Actual_MilkLactose_MIN = 0 : Actual_MilkLactose_MAX = 10

                MeanSBW_MIN = 200 : MeanSBW_MAX = 1500
                MeanFBW_MIN = 208 : MeanFBW_MAX = 1563
                MatureSBW_MIN = 200 : MatureSBW_MAX = 1500
                MatureFBW_MIN = 208 : MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200 : PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200 : PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208 : PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208 : PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200 : FinalSBW_MAX = 1500
                FinalFBW_MIN = 208 : FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10 : FinalBodyFat_MAX = 50

        End Select

    End Sub


    ''' <summary>
    ''' Call after a water source has been added to Farm.WaterSources. It refreshes the shared combo
    ''' cell type first, then reapplies it to the water source row of every sheet, so the grid picks
    ''' up the new list.
    ''' </summary>
    Public Sub WaterSource_Added()
        Dim WaterSourceRow As Integer
        Dim OldValue As String

        ' ReDim takes the upper bound, so the array has Count + 1 slots. Slot 0 holds the
        ' localized "None" and sources fill slots 1 onward; two sources give None, A, B.
        ReDim cboWaterSourcesStr(Farm.WaterSources.Count)
        cboWaterSourcesStr(0) = RM.GetString("None")

        If Farm.WaterSources.Count > 0 Then
            For I As Integer = 0 To Farm.WaterSources.Count - 1
                cboWaterSourcesStr(I + 1) = Farm.WaterSources(I).Name
            Next I
        End If

        Me.cboWaterSources.Items = cboWaterSourcesStr
        If Farm.WaterSources.Count > 0 Then
            ' Caps the visible drop list at three rows: two sources show 3 rows (None plus two),
            ' and five sources still show 3.
            Me.cboWaterSources.MaxDrop = Min(Farm.WaterSources.Count + 1, 3)
        Else
            ' With no sources the list holds only "None", so one visible row is enough.
            Me.cboWaterSources.MaxDrop = 1
        End If

        ' Search through each sheet
        For RowSheet As Integer = 0 To fpCattleInputs.Sheets.Count - 1
            ' Reset for each sheet so a sheet without a tagged row does not reuse the row index
            ' found on the previous sheet.
            WaterSourceRow = -1 ' Set to invalid value

            With fpCattleInputs.Sheets(RowSheet)
                ' Find water source row
                For I As Integer = 0 To .Rows.Count - 1
                    ' The row is found by its Tag, not its position, and only the first tagged row
                    ' in a sheet is changed.
                    If .Rows(I).Tag = "Water Source" Then
                        WaterSourceRow = I
                        Exit For
                    End If
                Next

                ' If water source row, then convert it to combo from text type
                If WaterSourceRow >= 0 Then
                    For j As Integer = 0 To .Columns.Count - 1
                        ' Columns with a blank header label are skipped and left untouched.
                        If Trim(.ColumnHeader.Columns(j).Label) <> "" Then
                            ' The current text is read before the cell type is replaced and then
                            ' written back as the value, so the selected source survives the
                            ' switch to the combo type.
                            OldValue = .Cells(WaterSourceRow, j).Text

                            If Farm.WaterSources.Count > 0 Then
                                .Cells(WaterSourceRow, j).CellType = cboWaterSources
                                .Cells(WaterSourceRow, j).Value = OldValue
                                .Cells(WaterSourceRow, j).Locked = False
                            Else
                                ' Without any sources the cell becomes a locked text cell showing
                                ' "None", so nothing can be typed or picked there.
                                .Cells(WaterSourceRow, j).CellType = txtCell
                                .Cells(WaterSourceRow, j).Value = RM.GetString("None")
                                .Cells(WaterSourceRow, j).Locked = True
                            End If
                        End If
                    Next
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Same list rebuild and per-sheet row search as WaterSource_Added. Cells whose current text
    ''' equals WS_Name, or that are empty, are reset to "None", and other selections are kept.
    ''' </summary>
    Public Sub Delete_Water_Source(ByVal WS_Name As String)
        Dim OldValue As String

        ReDim cboWaterSourcesStr(Farm.WaterSources.Count)
        cboWaterSourcesStr(0) = RM.GetString("None")

        If Farm.WaterSources.Count > 0 Then
            For I As Integer = 0 To Farm.WaterSources.Count - 1
                cboWaterSourcesStr(I + 1) = Farm.WaterSources(I).Name
            Next I
        End If

        Me.cboWaterSources.Items = cboWaterSourcesStr
        If Farm.WaterSources.Count > 0 Then
            Me.cboWaterSources.MaxDrop = Min(Farm.WaterSources.Count + 1, 3)
        Else
            Me.cboWaterSources.MaxDrop = 1
        End If

        ' Search through each sheet
        For RowSheet As Integer = 0 To fpCattleInputs.Sheets.Count - 1
            ' Declared inside the loop with -1, so each sheet starts its search fresh.
            Dim WaterSourceRow As Integer = -1 ' Set to invalid value

            With fpCattleInputs.Sheets(RowSheet)
                ' Find row with water sources
                For I As Integer = 0 To .Rows.Count - 1
                    If .Rows(I).Tag = "Water Source" Then
                        WaterSourceRow = I
                        Exit For
                    End If
                Next

                If WaterSourceRow >= 0 Then
                    For j As Integer = 0 To .Columns.Count - 1
                        If Trim(.ColumnHeader.Columns(j).Label) <> "" Then
                            OldValue = .Cells(WaterSourceRow, j).Text

                            ' This branch does not change Locked, so each cell keeps the lock
                            ' state it already had.
                            If Farm.WaterSources.Count > 0 Then
                                .Cells(WaterSourceRow, j).CellType = cboWaterSources
                                ' An empty cell gets the culture-specific "None" value rather than
                                ' staying blank.
                                If OldValue <> "" Then
                                    If WS_Name <> OldValue Then 'If the source is not deleted then keep it
                                        .Cells(WaterSourceRow, j).Value = OldValue
                                    Else
                                        .Cells(WaterSourceRow, j).Value = CultureSpecificVal("None")
                                    End If
                                Else
                                    .Cells(WaterSourceRow, j).Value = CultureSpecificVal("None")
                                End If
                            Else
                                ' When the deletion leaves no sources, the row turns into locked
                                ' "None" text cells, as in WaterSource_Added.
                                .Cells(WaterSourceRow, j).CellType = txtCell
                                .Cells(WaterSourceRow, j).Value = RM.GetString("None")
                                .Cells(WaterSourceRow, j).Locked = True
                            End If
                        End If
                    Next
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Walks every sheet and column and shows the group's notes on the first header cell. Running
    ''' it again overwrites or clears each header note, so notes stay in step with Farm after edits.
    ''' </summary>
    Public Sub SetUp_Cattle_Notes()
        ' Setup Notes on Cell
        Dim LocationName, BarnName, GroupName As String

        ' BarnName below holds the notes text of the group, not a barn name.
        For Each sv As SheetView In fpCattleInputs.Sheets
            For j As Integer = 0 To sv.Columns.Count - 1
                If Trim(sv.ColumnHeader.Columns(j).Label) <> "" Then

                    ' The location is read from row 0 of each column, so columns on one sheet can
                    ' point to different locations. The header label names the group.
                    LocationName = sv.Cells(0, j).Text
                    GroupName = sv.ColumnHeader.Columns(j).Label

                    ' Any failure in the lookup, such as an unknown location or group name, is
                    ' treated the same as a group with no notes.
                    Try
                        BarnName = Farm.Locations(LocationName).Cattle(GroupName).Notes
                    Catch ex As Exception
                        BarnName = ""
                    End Try

                    ' Empty notes reset the cell to an empty popup note, which removes a sticky
                    ' note left by an earlier call.
                    If BarnName = "" Then
                        sv.ColumnHeader.Cells(0, j).NoteStyle = NoteStyle.PopupNote
                        sv.ColumnHeader.Cells(0, j).Note = ""
                    Else
                        ' Non-empty notes become a sticky note with a small 7x7 green indicator on
                        ' the header cell.
                        sv.ColumnHeader.Cells(0, j).NoteStyle = NoteStyle.StickyNote
                        sv.ColumnHeader.Cells(0, j).NoteIndicatorColor = Color.Green
                        sv.ColumnHeader.Cells(0, j).NoteIndicatorSize = New Size(7, 7)
                        sv.ColumnHeader.Cells(0, j).Note = BarnName
                    End If
                Else
                    ' Blank-header columns always have any note cleared.
                    sv.ColumnHeader.Cells(0, j).NoteStyle = NoteStyle.PopupNote
                    sv.ColumnHeader.Cells(0, j).Note = ""
                End If
            Next
        Next

    End Sub

#Region " Create NEW Cattle Group "
    ''' <summary>
    ''' Has no Handles clause, so it must be attached to generated menu items at run time. The
    ''' clicked item's text is taken as the location name.
    ''' </summary>
    Private Sub mnuCreateCattleLocation_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName = CType(sender, ToolStripMenuItem).Text
        Cattle_Create(LocationName)
    End Sub

    ''' <summary>
    ''' Toolbar counterpart of the menu handler above: the button's text is the location name.
    ''' </summary>
    Private Sub tbtnCreateCattleLocation_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName = CType(sender, DevComponents.DotNetBar.ButtonItem).Text
        Cattle_Create(LocationName)
    End Sub

    ''' <summary>
    ''' Handles both the main menu item and its context menu twin, but the check below only inspects
    ''' the main item's DropDownItems.
    ''' </summary>
    Private Sub tsmCreateNewCattleGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmCreateNewCattleGroup.Click, con_tsmCreateNewCattleGroup.Click
        ' Call with no assigned location, the sub will check to see what sheet the user has selected and
        ' then try to add group to that location only if there are no sub menus. Otherwise fail without
        ' asking the user.

        If tsmCreateNewCattleGroup.DropDownItems.Count > 0 Then
            ' Do nothing
        Else
            ' The active sheet's name is used as the location name.
            Dim SheetName As String = fpCattleInputs.ActiveSheet.SheetName

            ' The aggregate sheet and unnamed sheets are not locations, so nothing is created for
            ' them.
            If SheetName <> RM.GetString("All Barns & Lots") AndAlso SheetName <> "" Then
                Cattle_Create(SheetName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toolbar version of the handler above. When SubItems exist, the per-location sub-buttons do
    ''' the work.
    ''' </summary>
    Private Sub tbtnCreateGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnCreateGroup.Click
        ' Call with no assigned location, the sub will check to see what sheet the user has selected and
        ' then try to add group to that location only if there are no sub menus. Otherwise fail without
        ' asking the user.

        If tbtnCreateGroup.SubItems.Count > 0 Then
            ' Do nothing
        Else
            Dim SheetName As String = fpCattleInputs.ActiveSheet.SheetName

            If SheetName <> RM.GetString("All Barns & Lots") AndAlso SheetName <> "" Then
                Cattle_Create(SheetName)
            End If
        End If
    End Sub

#End Region

#Region " Rename Cattle Group "

    ''' <summary>
    ''' Location comes from the parent menu item's text and the group from the clicked item's text.
    ''' This fits a two-level menu of locations and their groups.
    ''' </summary>
    Private Sub tsmRenameCattleLocation_Name_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName As String
        Dim CattleGroupName As String

        LocationName = CType(sender, ToolStripMenuItem).OwnerItem.Text
        CattleGroupName = CType(sender, ToolStripMenuItem).Text

        If LocationName <> "" And CattleGroupName <> "" Then
            If LocationName <> "" And CattleGroupName <> "" Then
                Cattle_Rename(LocationName, CattleGroupName)
            End If
        End If

    End Sub

    ''' <summary>
    ''' For menus shown on a single location's sheet: the location is the active sheet name and the
    ''' clicked item names the group.
    ''' </summary>
    Private Sub tsmRenameCattle_Name_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName As String
        Dim CattleGroupName As String

        LocationName = fpCattleInputs.ActiveSheet.SheetName
        CattleGroupName = CType(sender, ToolStripMenuItem).Text

        ' If a barn had no names then barn name will be no value. Catch that here
        If LocationName <> RM.GetString("All Barns & Lots") AndAlso (LocationName <> "" And CattleGroupName <> "") Then
            Cattle_Rename(LocationName, CattleGroupName)
        End If

    End Sub

    ''' <summary>
    ''' The location travels in the button's Tag. A Tag of Nothing converts to Nothing, which VB
    ''' compares equal to "", so the rename is skipped.
    ''' </summary>
    Private Sub tbtnRenameCattle_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName As String
        Dim CattleGroupName As String

        LocationName = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
        CattleGroupName = CType(sender, DevComponents.DotNetBar.ButtonItem).Text

        If LocationName <> "" And CattleGroupName <> "" Then
            Cattle_Rename(LocationName, CattleGroupName)
        End If

    End Sub


#End Region

#Region " Cut Cattle Group"

    ''' <summary>
    ''' Same two-level menu lookup as the rename handler: owner item text for the location, item
    ''' text for the group.
    ''' </summary>
    Private Sub tsmCutCattleLocation_Name_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName As String
        Dim CattleGroupName As String

        LocationName = CType(sender, ToolStripMenuItem).OwnerItem.Text
        CattleGroupName = CType(sender, ToolStripMenuItem).Text

        If LocationName <> "" And CattleGroupName <> "" Then
            Cattle_Cut(LocationName, CattleGroupName)
        End If

    End Sub

    ''' <summary>
    ''' Active-sheet variant; the aggregate sheet check keeps it from passing "All Barns &amp; Lots"
    ''' as a location.
    ''' </summary>
    Private Sub tsmCutCattle_Name_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName As String
        Dim CattleGroupName As String

        LocationName = fpCattleInputs.ActiveSheet.SheetName
        CattleGroupName = CType(sender, ToolStripMenuItem).Text

        ' If a barn had no names then barn name will be no value. Catch that here
        If LocationName <> RM.GetString("All Barns & Lots") AndAlso (LocationName <> "" And CattleGroupName <> "") Then
            Cattle_Cut(LocationName, CattleGroupName)
        End If

    End Sub

#End Region

#Region " Copy Cattle Group "

    ''' <summary>
    ''' Copies the group chosen through the two-level menu, with location from the owner item and
    ''' group from the clicked item.
    ''' </summary>
    Private Sub tsmCopyCattleLocation_Name_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName As String
        Dim CattleGroupName As String

        LocationName = CType(sender, ToolStripMenuItem).OwnerItem.Text
        CattleGroupName = CType(sender, ToolStripMenuItem).Text

        If LocationName <> "" And CattleGroupName <> "" Then
            Cattle_Copy(LocationName, CattleGroupName)
        End If
    End Sub

    ''' <summary>
    ''' Active-sheet variant of the copy handler, with the same aggregate sheet check.
    ''' </summary>
    Private Sub tsmCopyCattle_Name_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName, CattleGroupName As String

        LocationName = fpCattleInputs.ActiveSheet.SheetName
        CattleGroupName = CType(sender, ToolStripMenuItem).Text

        ' If a barn had no names then barn name will be no value. Catch that here
        If LocationName <> RM.GetString("All Barns & Lots") AndAlso (LocationName <> "" And CattleGroupName <> "") Then
            Cattle_Copy(LocationName, CattleGroupName)
        End If

    End Sub

#End Region

#Region " Paste New Group "
    ''' <summary>
    ''' Always passes an empty location, whatever sheet is active or submenu exists.
    ''' </summary>
    Private Sub tsmPasteCattleGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmPasteCattleGroup.Click, con_tsmPasteCattleGroup.Click
        ' Paste in new group. If location not specified then assume that we are pasting into the location whose tab we
        ' are shown in. If it is all locations tab, then prompt the user.
        Cattle_Paste("")
    End Sub

    ''' <summary>
    ''' Acts only when the toolbar button has no sub-buttons; the sub-buttons paste into their own
    ''' locations.
    ''' </summary>
    Private Sub tbtnPasteCattleGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnPasteCattleGroup.Click
        ' Paste in new group. If location not specified then assume that we are pasting into the location whose tab we
        ' are shown in. If it is all locations tab, then prompt the user.
        If tbtnPasteCattleGroup.SubItems.Count > 0 Then
            ' Do nothing
        Else
            Dim SheetName As String = fpCattleInputs.ActiveSheet.SheetName

            ' On the aggregate sheet an empty location is passed, and a named sheet passes its own
            ' name. An unnamed sheet does nothing.
            If SheetName = RM.GetString("All Barns & Lots") Then
                Cattle_Paste("")
            ElseIf SheetName <> "" Then
                Cattle_Paste(SheetName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Run-time handler for a per-location paste sub-button; the button's text is the target
    ''' location.
    ''' </summary>
    Private Sub tbtnPasteCattleLocation_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' This will paste into the designated location
        Dim LocationName = CType(sender, DevComponents.DotNetBar.ButtonItem).Text

        If LocationName <> "" Then
            Cattle_Paste(LocationName)
        End If
    End Sub

#End Region

#Region " Delete Cattle Group"

    ''' <summary>
    ''' Two-level menu lookup again: owner item text is the location and item text is the group
    ''' handed to Cattle_Delete.
    ''' </summary>
    Private Sub tsmDeleteCattleLocation_Name_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName As String
        Dim CattleGroupName As String


        LocationName = CType(sender, ToolStripMenuItem).OwnerItem.Text
        CattleGroupName = CType(sender, ToolStripMenuItem).Text

        If LocationName <> "" And CattleGroupName <> "" Then 'Make sure we know what we grouing to delete
            Cattle_Delete(LocationName, CattleGroupName)
        End If

    End Sub

    ''' <summary>
    ''' Active-sheet variant; the aggregate sheet and empty names never reach Cattle_Delete.
    ''' </summary>
    Private Sub tsmDeleteCattle_Name_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName As String
        Dim CattleGroupName As String

        LocationName = fpCattleInputs.ActiveSheet.SheetName
        CattleGroupName = CType(sender, ToolStripMenuItem).Text

        ' If a barn had no names then barn name will be no value. Catch that here
        If LocationName <> RM.GetString("All Barns & Lots") AndAlso (LocationName <> "" And CattleGroupName <> "") Then 'Make sure we know what we grouping to delete
            Cattle_Delete(LocationName, CattleGroupName)
        End If

    End Sub

    ''' <summary>
    ''' Location is read from the button's Tag and group from its text. An empty or Nothing Tag
    ''' stops the delete.
    ''' </summary>
    Private Sub tbtnDeleteCattle_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim LocationName As String
        Dim CattleGroupName As String

        LocationName = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
        CattleGroupName = CType(sender, DevComponents.DotNetBar.ButtonItem).Text

        If LocationName <> "" And CattleGroupName <> "" Then
            Cattle_Delete(LocationName, CattleGroupName) 'Make sure we know what we grouing to delete
        End If
    End Sub
#End Region

End Class

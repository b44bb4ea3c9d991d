' Builds a FarPoint Spread sheet with cattle groups as columns and their input variables as rows,
' for either one barn or lot or every location whose animal type is a cattle type. The single
' method first styles and names the sheet. It then writes a fixed sequence of 55 row labels and
' tags, walks the ordered cattle group list, and fills each column in exactly the same row
' sequence. Animal type, breed type, gain method and user settings decide which cells are locked,
' bold or hidden, and whether units are metric or imperial. It relies on form-level cell types,
' renderers and helpers shared with the rest of the partial class, and finishes by storing the
' last row index and calling SetUp_Cattle_Notes.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports MathNet.Numerics.Statistics.Mcmc.DiagnosticSummary
Imports JALNENEX.cattle

Partial Public Class frmCattleInputs
    Inherits Form

#Region "Cattle Groups"
#Region "Cattle Group Setups"
    ''' <summary>
    ''' Location may be Nothing, which builds a combined sheet from the group list fetched with an
    ''' empty location name; otherwise only that location's groups are loaded. Sheet is rebuilt in
    ''' place: its columns are cleared and re-created, so cell contents from an earlier call do not
    ''' survive.
    ''' </summary>
    Public Sub SetUp_Location_Sheet(Location As Loc, Sheet As SheetView)
        'Find the actual location to set up the sheet for...
        Dim ShowSBWVariables As Boolean = My.Settings.Show_SBW_Variables
        Dim ShowFBWVariables As Boolean = My.Settings.Show_FBW_Variables
        ' Regular and bold fonts are both derived from the spread control's own font. Bold is
        ' applied below to editable lactation cells and to some rows chosen by animal type.
        Dim r_Font As Font = New Font(fpCattleInputs.Font, FontStyle.Regular)
        Dim b_Font As Font = New Font(fpCattleInputs.Font, FontStyle.Bold)

        ' Clears the form-level holdVal before the sheet contents are replaced.
        holdVal = Nothing
        ' Automatic header numbering and lettering are blanked so that only the localized labels
        ' set below appear; both headers are drawn by the form's own renderers.
        Sheet.RowHeader.AutoText = HeaderAutoText.Blank
        Sheet.RowHeader.DefaultStyle.Renderer = erhr
        Sheet.ColumnHeader.AutoText = HeaderAutoText.Blank
        Sheet.ColumnHeader.DefaultStyle.Renderer = ecr
        Sheet.GrayAreaBackColor = Color.White
        ' Locked cells are drawn with red text, so every Locked = True below is also a visible
        ' read-only cue to the user.
        Sheet.LockForeColor = Color.Red
        ' Selection works per cell; together with SelectionPolicy.Single set at the end, one cell
        ' at a time can be selected.
        Sheet.SelectionUnit = SelectionUnit.Cell

        'Set up a combo box cell for selecting locations (barns and lots)
        Dim Locs As New List(Of String)
        ' Only locations with one of the six cattle animal types become choices. The same six-type
        ' list is repeated in the count below, in the sheet-name search and in the per-group
        ' setup, so adding a cattle type means updating each of these lists.
        For Each L As Loc In Farm.Locations
            Select Case L.AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                    Locs.Add(L.Name)
            End Select
        Next
        ' The combo offers location names and is used for row 0 of every group column; the cell
        ' value itself comes from CG.Location.
        Dim Loc_Combo As New ComboBoxCellType
        Loc_Combo.Items = Locs.ToArray

        ' Counts cattle locations to choose the sheet name when no single Location is given. For
        ' example, with two barns and one lot holding cattle, NumLocs is 3 and the sheet gets the
        ' localized All Barns & Lots title.
        Dim NumLocs = 0
        For Each L As String In Farm.Locations.Select(Function(x) x.AnimalType)
            Select Case L
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                    NumLocs += 1
            End Select
        Next
        With Sheet
            ' A given Location always names the sheet after itself, whatever the count is.
            If Not IsNothing(Location) Then
                .SheetName = Location.Name
            Else
                If NumLocs > 1 Then
                    .SheetName = RM.GetString("All Barns & Lots")
                Else
                    For I As Integer = 0 To Farm.Locations.Count - 1
                        Select Case Farm.Locations(I).AnimalType
                            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                                .SheetName = Farm.Location_Names(I)
                                Exit For
                        End Select
                    Next
                End If
            End If

            ' Setting the count to zero first discards every existing column and its cells, so a
            ' rebuild starts from empty cells. Twenty columns are then made available, and more
            ' are added per group when needed.
            .Columns.Count = 0
            .Columns.Count = 20

            ' The row order below is the sheet's layout contract: the group loop resets Row to 0
            ' and fills cells in this exact sequence, so inserting or moving a label row needs the
            ' matching change in the loop. Labels are localized through RM, while Tag keeps a
            ' fixed key, including the unit, that identifies the row regardless of language.
            Dim Row As Integer = 0
            .RowHeader.Rows(Row).Label = RM.GetString("Barn/Lot")
            .Rows(Row).Tag = "Location"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Recipe")
            .Rows(Row).Tag = "Recipe"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Animal Type")
            .Rows(Row).Tag = "Animal Type"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Number of Animals")
            .Rows(Row).Tag = "Number of Animals"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Days In Cycle")
            .Rows(Row).Tag = "Days In Cycle"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Age (months)")
            .Rows(Row).Tag = "Age (months)"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Days Pregnant")
            .Rows(Row).Tag = "Days Pregnant"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Days Since Calving")
            .Rows(Row).Tag = "Days Since Calving"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Calving Interval")
            .Rows(Row).Tag = "Calving Interval"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Lactation Number")
            .Rows(Row).Tag = "Lactation Number"
            Row += 1
            ' The metric and imperial branches each produce one row and differ only in the unit
            ' text of label and tag, so row positions are the same in both unit systems.
            If My.Settings.Metric Then
                .RowHeader.Rows(Row).Label = RM.GetString("Calf Birth Weight") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Calf Birth Weight (kg)"
                Row += 1
            Else
                .RowHeader.Rows(Row).Label = RM.GetString("Calf Birth Weight") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Calf Birth Weight (lbs)"
                Row += 1
            End If
            .RowHeader.Rows(Row).Label = RM.GetString("Age of First Calving (months)")
            .Rows(Row).Tag = "Age of First Calving (months)"
            Row += 1
            If My.Settings.Metric Then
                .RowHeader.Rows(Row).Label = RM.GetString("Milk Production") & " (" & RM.GetString("kg/day") & ")"
                .Rows(Row).Tag = "Milk Production (kg/day)"
                Row += 1
            Else
                .RowHeader.Rows(Row).Label = RM.GetString("Milk Production") & " (" & RM.GetString("lbs/day") & ")"
                .Rows(Row).Tag = "Milk Production (lbs/day)"
                Row += 1
            End If
            .RowHeader.Rows(Row).Label = RM.GetString("Milk Fat")
            .Rows(Row).Tag = "Milk Fat"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Milk True Protein")
            .Rows(Row).Tag = "Milk True Protein"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Milk Crude Protein")
            .Rows(Row).Tag = "Milk Crude Protein"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Milk Lactose")
            .Rows(Row).Tag = "Milk Lactose"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("IOFC Calculation")
            .Rows(Row).Tag = "IOFC Calculation"
            Row += 1
            If My.Settings.Metric Then
                .RowHeader.Rows(Row).Label = RM.GetString("Actual Milk Production") & " (" & RM.GetString("kg/day") & ")"
                .Rows(Row).Tag = "Actual Milk Production (kg/day)"
                Row += 1
            Else
                .RowHeader.Rows(Row).Label = RM.GetString("Actual Milk Production") & " (" & RM.GetString("lbs/day") & ")"
                .Rows(Row).Tag = "Actual Milk Production (lbs/day)"
                Row += 1
            End If
            .RowHeader.Rows(Row).Label = RM.GetString("Actual Milk Fat")
            .Rows(Row).Tag = "Actual Milk Fat"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Actual Milk True Protein")
            .Rows(Row).Tag = "Actual Milk True Protein"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Actual Milk Crude Protein")
            .Rows(Row).Tag = "Actual Milk Crude Protein"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Actual Milk Lactose")
            .Rows(Row).Tag = "Actual Milk Lactose"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("BCS (1-9)")
            .Rows(Row).Tag = "BCS (1-9)"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("BCS (1-5)")
            .Rows(Row).Tag = "BCS (1-5)"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Target BCS (1-9)")
            .Rows(Row).Tag = "Target BCS (1-9)"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Target BCS (1-5)")
            .Rows(Row).Tag = "Target BCS (1-5)"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Days To Reach Target BCS")
            .Rows(Row).Tag = "Days To Reach Target BCS"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Breed Type")
            .Rows(Row).Tag = "Breed Type"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Breeding System")
            .Rows(Row).Tag = "Breeding System"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Primary Breed")
            .Rows(Row).Tag = "Primary Breed"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Secondary Breed")
            .Rows(Row).Tag = "Secondary Breed"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Tertiary Breed")
            .Rows(Row).Tag = "Tertiary Breed"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Additive")
            .Rows(Row).Tag = "Additive"
            Row += 1
            If My.Settings.Metric Then
                .RowHeader.Rows(Row).Label = RM.GetString("Hair Depth") & " (" & RM.GetString("cm") & ")"
                .Rows(Row).Tag = "Hair Depth (cm)"
                Row += 1
            Else
                .RowHeader.Rows(Row).Label = RM.GetString("Hair Depth") & " (" & RM.GetString("inches") & ")"
                .Rows(Row).Tag = "Hair Depth (in)"
                Row += 1
            End If
            .RowHeader.Rows(Row).Label = RM.GetString("Coat Condition")
            .Rows(Row).Tag = "Coat Condition"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Panting")
            .Rows(Row).Tag = "Panting"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Scale Weight?")
            .Rows(Row).Tag = "Scale Weight?"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("How To Compute Gain?")
            .Rows(Row).Tag = "How To Compute Gain?"
            Row += 1
            ' In either branch this block holds 14 rows: ten body weights, the two period dates,
            ' days in period and ADG. Only the ten weight rows have their header visibility tied
            ' to the SBW or FBW setting.
            If My.Settings.Metric Then
                .RowHeader.Rows(Row).Label = RM.GetString("Mean SBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Mean SBW (kg)"
                ' Visibility is set on the row header row. Each SBW row follows Show_SBW_Variables
                ' and each FBW row follows Show_FBW_Variables.
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Mean FBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Mean FBW (kg)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Mature SBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Mature SBW (kg)"
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Mature FBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Mature FBW (kg)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period-In SBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Period-In SBW (kg)"
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period-Out SBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Period-Out SBW (kg)"
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period-In FBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Period-In FBW (kg)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period-Out FBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Period-Out FBW (kg)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Final SBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Final SBW (kg)"
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Final FBW") & " (" & RM.GetString("kg") & ")"
                .Rows(Row).Tag = "Final FBW (kg)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                ' The date, days and ADG rows are always visible, whatever the SBW and FBW
                ' settings say.
                .RowHeader.Rows(Row).Label = RM.GetString("Period Start Date")
                .Rows(Row).Tag = "PeriodDate_Start"
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period End Date")
                .Rows(Row).Tag = "PeriodDate_End"
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Days In Period")
                .Rows(Row).Tag = "Days In Period"
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("ADG") & " (" & RM.GetString("kg/day") & ")"
                .Rows(Row).Tag = "ADG (kg/day)"
                Row += 1
            Else
                .RowHeader.Rows(Row).Label = RM.GetString("Mean SBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Mean SBW (lbs)"
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Mean FBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Mean FBW (lbs)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Mature SBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Mature SBW (lbs)"
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Mature FBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Mature FBW (lbs)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period-In SBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Period-In SBW (lbs)"
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period-Out SBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Period-Out SBW (lbs)"
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period-In FBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Period-In FBW (lbs)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period-Out FBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Period-Out FBW (lbs)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Final SBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Final SBW (lbs)"
                If ShowSBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Final FBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(Row).Tag = "Final FBW (lbs)"
                If ShowFBWVariables Then
                    .RowHeader.Rows(Row).Visible = True
                Else
                    .RowHeader.Rows(Row).Visible = False
                End If
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period Start Date")
                .Rows(Row).Tag = "PeriodDate_Start"
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Period End Date")
                .Rows(Row).Tag = "PeriodDate_End"
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("Days In Period")
                .Rows(Row).Tag = "Days In Period"
                Row += 1
                .RowHeader.Rows(Row).Label = RM.GetString("ADG") & " (" & RM.GetString("lbs/day") & ")"
                .Rows(Row).Tag = "ADG (lbs/day)"
                Row += 1
            End If
            ' These last two rows bring the total to 55, so Row is 55 here, the same value the
            ' group loop ends on.
            .RowHeader.Rows(Row).Label = RM.GetString("Final Body Fat")
            .Rows(Row).Tag = "Final Body Fat"
            Row += 1
            .RowHeader.Rows(Row).Label = RM.GetString("Water Source")
            .Rows(Row).Tag = "Water Source"
            Row += 1

            Dim I2 As Integer
            Dim LastCol As Integer
            If IsNothing(Location) Then
                LastCol = Farm.Locations.Count - 1
            Else
                I2 = Farm.Location_Names.IndexOf(Location.Name)
                LastCol = I2
            End If

            ' Every initial column gets a blank header. Columns filled by a group are relabeled
            ' with the group name below, and any of the 20 left unused keep the blank.
            For I As Integer = 0 To .Columns.Count - 1
                .ColumnHeader.Columns(I).Label = " "
            Next

            ' ColNum starts at -1 and is incremented before use, so the first group lands in
            ' column 0 and each later group takes the next column in list order.
            Dim ColNum As Int32 = -1
            Dim List As List(Of Cattle_Group)
            ' An empty location name is passed when no Location is given. The order of the
            ' returned list becomes the left-to-right column order.
            If IsNothing(Location) Then
                List = FarmDB_Get_Ordered_Cattle_List("", "CATTLE")
            Else
                List = FarmDB_Get_Ordered_Cattle_List(Location.Name, "CATTLE")
            End If
            For Each CG As Cattle_Group In List
                Dim L = Farm.Locations(CG.Location)
                Dim CanEditAnimals As Boolean
                Dim CanEditTCBCS As Boolean
                Dim CanEditLactationInfo As Boolean

                ' Reading of the flags: a True CanEditAnimals or CanEditTCBCS locks its cells,
                ' while a True CanEditLactationInfo unlocks the lactation cells. For example,
                ' Growing/Finishing sets the first two flags, which locks days pregnant, calving
                ' interval, calf birth weight, age of first calving, scale weight and the target
                ' BCS rows.
                Select Case CG.AnimalType
                    Case "Lactating Dairy Cow", "Lactating Beef Cow"
                        'False means yes you can edit this variable
                        CanEditAnimals = False
                        CanEditTCBCS = False
                        CanEditLactationInfo = True
                    Case "Dry Cow"
                        CanEditAnimals = False
                        CanEditTCBCS = False
                        CanEditLactationInfo = False
                    Case "Replacement Heifer"
                        CanEditAnimals = False
                        CanEditTCBCS = True
                        CanEditLactationInfo = False
                    Case "Growing/Finishing"
                        CanEditAnimals = True
                        CanEditTCBCS = True
                        CanEditLactationInfo = False
                    Case "Dual Purpose"
                        'False means yes you can edit this variable
                        CanEditAnimals = False
                        CanEditTCBCS = False
                        CanEditLactationInfo = True
                End Select
                ColNum += 1
                ' Columns are added only when groups outnumber the 20 created above. For example,
                ' the 21st group (ColNum 20) raises the count to 21.
                If .Columns.Count < ColNum + 1 Then
                    .Columns.Count = ColNum + 1
                End If
                .ColumnHeader.Columns(ColNum).Label = CG.Name

                Row = 0
                ' Row 0 always holds the location combo, matching the Barn/Lot label row.
                .Cells(Row, ColNum).CellType = Loc_Combo
                .Cells(Row, ColNum).Value = CG.Location
                Row += 1

                ' A group with a recipe gets an unlocked button showing the recipe name. A blank
                ' or whitespace-only recipe gets a locked text cell instead, so there is nothing
                ' to click.
                Dim RecipeCol As New ButtonCellType
                RecipeCol.Text = CG.Recipe
                RecipeCol.TwoState = False
                If Trim(CG.Recipe) <> "" Then
                    .Cells(Row, ColNum).CellType = RecipeCol
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).CellType = txtCell
                    .Cells(Row, ColNum).Value = CG.Recipe
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = cboAnimalType
                ' Combo rows show CG values passed through CultureSpecificVal, whereas the
                ' location combo and a named water source show the stored value directly.
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.AnimalType)
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = CG.NumAnimals
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = CG.DaysInCycle
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                ' Age is shown with two decimals, while the day and count rows around it use none.
                .Cells(Row, ColNum).Value = CG.Age
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = CG.DaysPreg
                ' Days pregnant is bold for Replacement Heifer and Dry Cow. Its lock follows
                ' CanEditAnimals, like the other animal rows.
                Select Case CG.AnimalType
                    Case "Replacement Heifer", "Dry Cow"
                        .Cells(Row, ColNum).Font = b_Font
                    Case Else
                        .Cells(Row, ColNum).Font = r_Font
                End Select
                If CanEditAnimals Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = CG.DaysSinceCalving
                ' Days since calving is the only animal row governed by CanEditLactationInfo, so
                ' it is editable only for the lactating and dual-purpose types that set that flag
                ' True.
                If CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.CalvingInterval
                If CanEditAnimals Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                ' Lactation number is derived rather than stored, and is always locked: 1 plus the
                ' whole calving intervals since first calving. For example, Age 50, AOFC 24 and
                ' interval 13 give 1 + Floor(26 / 13) = 3. An age below AOFC gives 0, and a zero
                ' or negative interval also gives 0, so no division by zero happens.
                Dim LN = 0
                If CG.Age >= CG.AOFC Then
                    If CG.CalvingInterval > 0 Then
                        LN = 1 + Math.Floor((CG.Age - CG.AOFC) / CG.CalvingInterval)
                    Else
                        LN = 0
                    End If
                Else
                    LN = 0
                End If
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = LN
                .Cells(Row, ColNum).Locked = True
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                ' Calf birth weight, like every weight value below, is passed through
                ' DisplayWeight before it is written.
                .Cells(Row, ColNum).Value = DisplayWeight(CG.CBW)
                If CanEditAnimals Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                ' Age of first calving is shown as stored; it is also the AOFC value used for the
                ' lactation number above.
                .Cells(Row, ColNum).Value = CG.AOFC
                If CanEditAnimals Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal1cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.MilkProduction)
                ' Lactation cells are unlocked and bold when CanEditLactationInfo is True, and
                ' locked and regular otherwise, so bold here marks the cells the user may type
                ' into.
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                    .Cells(Row, ColNum).Font = r_Font
                Else
                    .Cells(Row, ColNum).Locked = False
                    .Cells(Row, ColNum).Font = b_Font
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.MilkFat
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                    .Cells(Row, ColNum).Font = r_Font
                Else
                    .Cells(Row, ColNum).Locked = False
                    .Cells(Row, ColNum).Font = b_Font
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.MilkProtein
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                    .Cells(Row, ColNum).Font = r_Font
                Else
                    .Cells(Row, ColNum).Locked = False
                    .Cells(Row, ColNum).Font = b_Font
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                ' Crude protein is shown as true protein divided by 0.93; for example, a true
                ' protein of 3.00 displays as 3.23 with two decimals. Unlike the true protein
                ' rows, the crude and lactose rows leave the font unchanged and only switch the
                ' lock.
                .Cells(Row, ColNum).Value = CG.MilkProtein / 0.93
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.MilkLactose
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                ' Only a stored value of exactly Predicted selects the predicted-milk text. Any
                ' other value, including an empty one, shows the actual-milk text.
                .Cells(Row, ColNum).CellType = cboIOFC_Calculator
                If CG.IOFC_Calculation = "Predicted" Then
                    .Cells(Row, ColNum).Value = RM.GetString("Use Predicted Milk")
                Else
                    .Cells(Row, ColNum).Value = RM.GetString("Use Actual Milk")
                End If
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                    .Cells(Row, ColNum).Font = r_Font
                Else
                    .Cells(Row, ColNum).Locked = False
                    .Cells(Row, ColNum).Font = b_Font
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal1cell
                ' The actual milk rows repeat the predicted milk pattern: the same DisplayWeight
                ' use, the same 0.93 crude protein division, and the same lock and font rules.
                .Cells(Row, ColNum).Value = DisplayWeight(CG.Actual_MilkProduction)
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                    .Cells(Row, ColNum).Font = r_Font
                Else
                    .Cells(Row, ColNum).Locked = False
                    .Cells(Row, ColNum).Font = b_Font
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.Actual_MilkFat
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                    .Cells(Row, ColNum).Font = r_Font
                Else
                    .Cells(Row, ColNum).Locked = False
                    .Cells(Row, ColNum).Font = b_Font
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.Actual_MilkProtein
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                    .Cells(Row, ColNum).Font = r_Font
                Else
                    .Cells(Row, ColNum).Locked = False
                    .Cells(Row, ColNum).Font = b_Font
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.Actual_MilkProtein / 0.93
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.Actual_MilkLactose
                If Not CanEditLactationInfo Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                ' Current BCS on both scales is written with no lock setting of its own.
                .Cells(Row, ColNum).Value = CG.BCS9
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.BCS5
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.Target_BCS9
                ' Target BCS on both scales, and the days to reach it, are locked when
                ' CanEditTCBCS is True, which the cases above set for Replacement Heifer and
                ' Growing/Finishing.
                If CanEditTCBCS Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal2cell
                .Cells(Row, ColNum).Value = CG.Target_BCS5
                If CanEditTCBCS Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = CG.DaysToReachTargetBCS
                If CanEditTCBCS Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = cboBreedType
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.BreedType)
                Row += 1
                .Cells(Row, ColNum).CellType = cboBreedingSystem
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.BreedingSystem)
                Row += 1
                .Cells(Row, ColNum).CellType = cboBreed
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.Breed_1)
                Row += 1
                .Cells(Row, ColNum).CellType = cboBreed
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.Breed_2)
                Row += 1
                .Cells(Row, ColNum).CellType = cboBreed
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.Breed_3)
                Row += 1
                ' Additive is editable for every non-Dairy breed type. Within Dairy, only
                ' Replacement Heifer and Growing/Finishing keep the editable combo; other dairy
                ' groups show the value in a locked plain cell. Each branch advances Row exactly
                ' once, which keeps the layout aligned.
                If CG.BreedType <> "Dairy" Then
                    .Cells(Row, ColNum).CellType = cboAdditive
                    .Cells(Row, ColNum).Value = CultureSpecificVal(CG.Additive)
                    .Cells(Row, ColNum).Locked = False
                    Row += 1
                Else
                    Select Case CG.AnimalType
                        Case "Replacement Heifer", "Growing/Finishing"
                            .Cells(Row, ColNum).CellType = cboAdditive
                            .Cells(Row, ColNum).Value = CultureSpecificVal(CG.Additive)
                            .Cells(Row, ColNum).Locked = False
                            Row += 1
                        Case Else
                            .Cells(Row, ColNum).CellType = New GeneralCellType
                            .Cells(Row, ColNum).Value = CultureSpecificVal(CG.Additive)
                            .Cells(Row, ColNum).Locked = True
                            Row += 1
                    End Select
                End If
                ' Hair depth uses one decimal in metric and two in imperial, and its value comes
                ' from DisplaySmDepth.
                If My.Settings.Metric Then
                    .Cells(Row, ColNum).CellType = decimal1cell
                Else
                    .Cells(Row, ColNum).CellType = decimal2cell
                End If
                .Cells(Row, ColNum).Value = DisplaySmDepth(CG.HairDepth)
                Row += 1
                .Cells(Row, ColNum).CellType = cboCoatCondition
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.CoatCondition)
                Row += 1
                .Cells(Row, ColNum).CellType = cboPanting
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.Panting)
                Row += 1
                ' Scale weight is a boolean combo locked by CanEditAnimals, so it is read-only for
                ' Growing/Finishing.
                .Cells(Row, ColNum).CellType = cboBoolean
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.Scale_Weight)
                If CanEditAnimals Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                ' The gain-method combo depends on the type: cbo3Gain for Replacement Heifer,
                ' cboGain_NoSWG for Growing/Finishing, and cboGain_NoPeriod for every other type.
                ' The stored HowToComputeGain is compared untranslated in the rows below.
                Select Case CG.AnimalType
                    Case "Replacement Heifer"
                        .Cells(Row, ColNum).CellType = cbo3Gain
                    Case "Growing/Finishing"
                        .Cells(Row, ColNum).CellType = cboGain_NoSWG
                    Case Else
                        .Cells(Row, ColNum).CellType = cboGain_NoPeriod
                End Select
                .Cells(Row, ColNum).Value = CultureSpecificVal(CG.HowToComputeGain)
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.MeanSBW)
                .Cells(Row, ColNum).Font = b_Font
                ' Mean weights and the period rows are opposites. With Use Period In/Out, the mean
                ' SBW and FBW are locked and the period in/out weights, dates and days are
                ' unlocked; with any other method it is the reverse. Mean weights are always bold.
                If CG.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.MeanFBW)
                .Cells(Row, ColNum).Font = b_Font
                If CG.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.MatureSBW)
                ' Mature weights are locked only for Growing/Finishing groups.
                If CG.AnimalType = "Growing/Finishing" Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.MatureFBW)
                If CG.AnimalType = "Growing/Finishing" Then
                    .Cells(Row, ColNum).Locked = True
                Else
                    .Cells(Row, ColNum).Locked = False
                End If
                Row += 1
                ' Period in/out weights use three decimals, while the other weight rows use none.
                .Cells(Row, ColNum).CellType = decimal3cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.PeriodInSBW)
                If CG.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal3cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.PeriodOutSBW)
                If CG.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal3cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.PeriodInFBW)
                If CG.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal3cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.PeriodOutFBW)
                If CG.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.FinalSBW)
                ' Final weights are editable only for Replacement Heifer and Growing/Finishing;
                ' every other type sees them locked.
                If CG.AnimalType = "Replacement Heifer" Or CG.AnimalType = "Growing/Finishing" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = DisplayWeight(CG.FinalFBW)
                If CG.AnimalType = "Replacement Heifer" Or CG.AnimalType = "Growing/Finishing" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                ' Period dates and days in period unlock only under Use Period In/Out, the same
                ' rule as the period weights.
                .Cells(Row, ColNum).CellType = dateCell
                .Cells(Row, ColNum).Value = CG.PeriodDate_Start
                If CG.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = dateCell
                .Cells(Row, ColNum).Value = CG.PeriodDate_End
                If CG.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                .Cells(Row, ColNum).Value = CG.DaysInPeriod
                If CG.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                ' ADG shows Target_SWG for Use Target SWG, and ADG for the other two known
                ' methods. Any other method leaves the cell empty, because the columns were
                ' recreated at the start. The cell is editable only with Use Inputted ADG and is
                ' bold only for Replacement Heifer.
                .Cells(Row, ColNum).CellType = decimal3cell
                Select Case CG.HowToComputeGain
                    Case "Use Target SWG"
                        .Cells(Row, ColNum).Value = DisplayWeight(CG.Target_SWG)
                    Case "Use Inputted ADG"
                        .Cells(Row, ColNum).Value = DisplayWeight(CG.ADG)
                    Case "Use Period In/Out"
                        .Cells(Row, ColNum).Value = DisplayWeight(CG.ADG)
                End Select
                If CG.AnimalType = "Replacement Heifer" Then
                    .Cells(Row, ColNum).Font = b_Font
                Else
                    .Cells(Row, ColNum).Font = r_Font
                End If
                If CG.HowToComputeGain = "Use Inputted ADG" Then
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
                .Cells(Row, ColNum).CellType = decimal0cell
                ' Final body fat is shown with no decimals and no lock setting.
                .Cells(Row, ColNum).Value = CG.FinalBodyFat
                Row += 1
                ' With at least one farm water source, the combo is editable, and a stored None or
                ' blank value shows the localized None. With no sources, the cell is a locked text
                ' cell reading None, whatever the group holds.
                If Farm.WaterSources.Count > 0 Then
                    .Cells(Row, ColNum).CellType = cboWaterSources
                    If CG.WaterSource = "None" Or Trim(CG.WaterSource) = "" Then
                        .Cells(Row, ColNum).Value = RM.GetString("None")
                    Else
                        .Cells(Row, ColNum).Value = CG.WaterSource
                    End If
                    .Cells(Row, ColNum).Locked = False
                Else
                    .Cells(Row, ColNum).CellType = txtCell
                    .Cells(Row, ColNum).Value = RM.GetString("None")
                    .Cells(Row, ColNum).Locked = True
                End If
                Row += 1
            Next
            ' LastRow is form-level state and ends as 54, the index of the water source row. The
            ' row count is then set to 55, which also holds when the list is empty, because Row
            ' keeps its value from the label pass.
            LastRow = Row - 1
            .Rows.Count = Row

            ' The row header is widened to 1.2 times its preferred width and each column to 1.1
            ' times, leaving room beyond the measured content.
            .RowHeader.Columns(0).Width = 1.2 * .RowHeader.Columns(0).GetPreferredWidth
            .SelectionPolicy = SelectionPolicy.Single

            ' Centers every cell across all rows and columns, then sizes each column, including
            ' any blank spare ones.
            If .Columns.Count > 0 Then
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
                For I = 0 To .Columns.Count - 1
                    .Columns(I).Width = 1.1 * .Columns(I).GetPreferredWidth
                Next
            End If
        End With

        ' SetUp_Cattle_Notes runs only after the sheet has been fully built and sized.
        SetUp_Cattle_Notes()

    End Sub

#End Region
#End Region

End Class

' Builds the sheep and goat grid on the fpSheepGoats spread sheet and then pads it with blank rows
' to fill the control. SetUp_Location_Sheet lays out a fixed stack of attribute rows, labelled
' through RM and keyed by each row's Tag. It then fills one column per sheep or goat group from
' FarmDB_Get_Ordered_Cattle_List and locks the cells that do not apply to that group's animal
' type. It records the index of the last data row in LastRow. SetUp_Excess_Rows reads LastRow, so
' it gives a correct count only after the sheet has been built.
Imports FarPoint.Win.Spread

Partial Public Class frmSheepGoats
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cleared to Nothing each time SetUp_Location_Sheet rebuilds the sheet.
    ''' </summary>
    Private holdVal As Object

    ''' <summary>
    ''' Rebuilds Sheet for one location, or for every sheep or goat location when Location is
    ''' Nothing. Rows hold attributes and each column holds one animal group, so a new attribute
    ''' needs a label, a tag and a cell block added at the same row position.
    ''' </summary>
    Sub SetUp_Location_Sheet(ByVal Location As Loc, ByVal Sheet As SheetView)

        Dim RegularFont As Font
        Dim BoldFont As Font

        RegularFont = New Font(Me.fpSheepGoats.Font, FontStyle.Regular)
        BoldFont = New Font(Me.fpSheepGoats.Font, FontStyle.Bold)

        ' Reset here so no value from a previously shown sheet carries into the rebuilt one.
        holdVal = Nothing

        With Sheet

            .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .RowHeader.DefaultStyle.Renderer = erhr

            .ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .ColumnHeader.DefaultStyle.Renderer = ecr

            .GrayAreaBackColor = Color.White
            .LockForeColor = Color.Red
            .SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Cell

            Dim ColNum As Integer

            'Get list of all barns & lots for Location combo box
            Dim Barns_and_Lots As New List(Of String)
            ' Only the six sheep and goat animal types count, so cattle barns never appear in the
            ' Barn/Lot drop-down; the list keeps the order of Farm.Locations.
            For Each loc_i In Farm.Locations
                Select Case loc_i.AnimalType
                    Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                        Barns_and_Lots.Add(loc_i.Name)
                End Select
            Next
            ' One combo cell type holds this list and is shared by the Barn/Lot cell of every
            ' column.
            Dim cboLocation As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            cboLocation.Items = Barns_and_Lots.ToArray

            'count number of dairy sheep & goats locations at the farm
            Dim NumSheepGoatsLocs As Integer = 0
            ' The count decides the sheet name when no single location is given. For example, two
            ' matching locations give the tab the name "All Barns & Lots".
            For Each loc_i In Farm.Locations
                Select Case loc_i.AnimalType
                    Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                        NumSheepGoatsLocs = NumSheepGoatsLocs + 1
                End Select
            Next

            ' With no matching location at all, none of these branches assigns SheetName, so the
            ' sheet keeps its earlier name.
            If Not IsNothing(Location) Then
                .SheetName = Location.Name
            Else
                If NumSheepGoatsLocs > 1 Then
                    .SheetName = RM.GetString("All Barns & Lots")
                Else
                    ' Exactly one sheep or goat location exists here, so the first match found by
                    ' scanning Farm.Locations names the tab; Location_Names is read with the same
                    ' index as Locations.
                    For i = 0 To Farm.Locations.Count - 1
                        Dim AnimalType = Farm.Locations(i).AnimalType
                        Select Case AnimalType
                            Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                                .SheetName = Farm.Location_Names(i)
                                Exit For
                        End Select
                    Next
                End If
            End If

            ' Setting the count to zero first drops every column and its cells from the previous
            ' build, so 20 fresh columns start empty. More columns are added later if there are
            ' more than 20 groups.
            .Columns.Count = 0
            .Columns.Count = 20

            ' The row order set up below has to match the order of the cell block in the animal
            ' loop, because both advance RowNum by one per attribute.
            Dim RowNum As Integer = 0

            ' Each Tag is a fixed key that stays the same whatever the display language. Tags can
            ' differ from their labels, such as "Days Since Calving" under the label "Days In
            ' Milk".
            .RowHeader.Rows(RowNum).Label = RM.GetString("Barn/Lot")
            .Rows(RowNum).Tag = "Location"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Recipe")
            .Rows(RowNum).Tag = "Recipe"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Animal Type")
            .Rows(RowNum).Tag = "Animal Type"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Meat Breed")
            .Rows(RowNum).Tag = "Meat_Breed"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Number of Animals")
            .Rows(RowNum).Tag = "Number of Animals"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Age (months)")
            .Rows(RowNum).Tag = "Age (months)"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Days Pregnant")
            .Rows(RowNum).Tag = "Days Pregnant"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Days In Milk")
            .Rows(RowNum).Tag = "Days Since Calving"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Birthing Interval") & " (" & RM.GetString("months_") & ")"
            .Rows(RowNum).Tag = "Calving Interval"

            RowNum = RowNum + 1
            ' The label and the Tag come from the same Metric check, so a unit-specific tag always
            ' matches the unit in its label.
            If My.Settings.Metric Then
                .RowHeader.Rows(RowNum).Label = RM.GetString("Total Litter Birth Weight") & " (" & RM.GetString("kg") & ")"
                .Rows(RowNum).Tag = "Calf Birth Weight (kg)"
            Else
                .RowHeader.Rows(RowNum).Label = RM.GetString("Total Litter Birth Weight") & " (" & RM.GetString("lbs") & ")"
                .Rows(RowNum).Tag = "Calf Birth Weight (lbs)"
            End If

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Age at First Birthing") & " (" & RM.GetString("months_") & ")"
            .Rows(RowNum).Tag = "Age of First Calving (months)"

            RowNum = RowNum + 1
            If My.Settings.Metric Then
                .RowHeader.Rows(RowNum).Label = RM.GetString("Milk Yield") & " (" & RM.GetString("kg/day") & ")"
                .Rows(RowNum).Tag = "Milk Production (kg/day)"
            Else
                .RowHeader.Rows(RowNum).Label = RM.GetString("Milk Yield") & " (" & RM.GetString("lbs/day") & ")"
                .Rows(RowNum).Tag = "Milk Production (lbs/day)"
            End If

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Milk Fat")
            .Rows(RowNum).Tag = "Milk Fat"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Milk True Protein")
            .Rows(RowNum).Tag = "Milk True Protein"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("BCS (1-5)")
            .Rows(RowNum).Tag = "BCS (1-5)"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Target BCS (1-5)")
            .Rows(RowNum).Tag = "Target BCS (1-5)"

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Days To Change BCS")
            .Rows(RowNum).Tag = "Days To Reach Target BCS"

            RowNum = RowNum + 1
            If My.Settings.Metric Then
                .RowHeader.Rows(RowNum).Label = RM.GetString("Wool/Hair Depth") & " (" & RM.GetString("mm") & ")"
                .Rows(RowNum).Tag = "Hair Depth (mm)"
            Else
                .RowHeader.Rows(RowNum).Label = RM.GetString("Wool/Hair Depth") & " (" & RM.GetString("inches") & ")"
                .Rows(RowNum).Tag = "Hair Depth (in)"
            End If

            RowNum = RowNum + 1
            If My.Settings.Metric Then
                .RowHeader.Rows(RowNum).Label = RM.GetString("Clean Wool") & " (" & RM.GetString("g/yr") & ")"
                .Rows(RowNum).Tag = "Clean Wool (g/yr)"
            Else
                .RowHeader.Rows(RowNum).Label = RM.GetString("Clean Wool") & " (" & RM.GetString("lbs/yr") & ")"
                .Rows(RowNum).Tag = "Clean Wool (lbs/yr)"
            End If

            RowNum = RowNum + 1
            ' Each branch advances RowNum three times, so both unit systems fill the same three
            ' rows (19 to 21).
            If My.Settings.Metric Then
                .RowHeader.Rows(RowNum).Label = RM.GetString("FBW") & " (" & RM.GetString("kg") & ")"
                .Rows(RowNum).Tag = "Mean FBW (kg)"

                RowNum = RowNum + 1
                .RowHeader.Rows(RowNum).Label = RM.GetString("Mature FBW") & " (" & RM.GetString("kg") & ")"
                .Rows(RowNum).Tag = "Mature FBW (kg)"

                RowNum = RowNum + 1
                .RowHeader.Rows(RowNum).Label = RM.GetString("ADG") & " (" & RM.GetString("kg/day") & ")"
                .Rows(RowNum).Tag = "ADG (kg/day)"
            Else
                .RowHeader.Rows(RowNum).Label = RM.GetString("FBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(RowNum).Tag = "Mean FBW (lbs)"

                RowNum = RowNum + 1
                .RowHeader.Rows(RowNum).Label = RM.GetString("Mature FBW") & " (" & RM.GetString("lbs") & ")"
                .Rows(RowNum).Tag = "Mature FBW (lbs)"

                RowNum = RowNum + 1
                .RowHeader.Rows(RowNum).Label = RM.GetString("ADG") & " (" & RM.GetString("lbs/day") & ")"
                .Rows(RowNum).Tag = "ADG (lbs/day)"
            End If

            RowNum = RowNum + 1
            .RowHeader.Rows(RowNum).Label = RM.GetString("Water Source")
            .Rows(RowNum).Tag = "Water Source"

            ' RowNum is now 23, one past Water Source at row 22. This value sets LastRow and
            ' Rows.Count below when the animal list is empty.
            RowNum = RowNum + 1

            'Set up blank column headers
            Dim StartIndex As Integer
            Dim EndIndex As Integer

            If IsNothing(Location) Then
                StartIndex = 0
                EndIndex = Farm.Locations.Count - 1
            Else
                StartIndex = Farm.Location_Names.IndexOf(Location.Name)
                EndIndex = StartIndex
            End If

            ' Every column starts with a blank header, so the columns beyond the last animal group
            ' stay unnamed.
            For i = 0 To .Columns.Count - 1
                .ColumnHeader.Columns(i).Label = " "
            Next

            Dim SheepGoatsLoc_ColNum As Integer = -1
            Dim Cattle_List As List(Of Cattle_Group)
            Dim DairySheepOrGoat As Boolean
            Dim GrowingSheepOrGoat As Boolean
            Dim MilkingSheepOrGoat As Boolean

            If IsNothing(Location) Then
                ' An empty location name fetches the groups of all locations, and a name limits
                ' the list to that barn or lot.
                Cattle_List = FarmDB_Get_Ordered_Cattle_List("", "SHEEP/GOATS")
            Else
                Cattle_List = FarmDB_Get_Ordered_Cattle_List(Location.Name, "SHEEP/GOATS")
            End If

            ' Each group takes the next column, and RowNum restarts at 0 so its cells line up with
            ' the row labels set above.
            For Each Animal In Cattle_List

                Dim This_Location = Farm.Locations(Animal.Location)

                'Set variables used to lock fields not being used
                'Separate categories for lactating sheep and goats, dry sheep and goats, and growing sheep and goats
                Select Case Animal.AnimalType

                    ' The two flags are declared outside the loop, so an animal type outside these
                    ' six cases keeps the flag values of the previous column. For the first column
                    ' they start as False.
                    Case "Lactating Sheep", "Lactating Goat"

                        ' The lactating types unlock the milk rows (days in milk, yield, fat,
                        ' protein). The growing types lock the reproduction rows (days pregnant,
                        ' birthing interval, litter birth weight, age at first birthing).
                        DairySheepOrGoat = True
                        GrowingSheepOrGoat = False

                    Case "Dry Sheep", "Dry Goat"

                        DairySheepOrGoat = False
                        GrowingSheepOrGoat = False

                    Case "Growing Sheep", "Growing Goat"

                        DairySheepOrGoat = False
                        GrowingSheepOrGoat = True

                End Select

                ' MilkingSheepOrGoat is True for the three sheep types and False for every goat
                ' type. Only this flag controls the Clean Wool lock.
                Select Case Animal.AnimalType
                    Case "Lactating Sheep", "Dry Sheep", "Growing Sheep"
                        MilkingSheepOrGoat = True
                    Case Else
                        MilkingSheepOrGoat = False
                End Select

                ' The counter starts at -1, so the first group lands in column 0. Past the 20
                ' preset columns the sheet grows by one column per group, so the 21st group makes
                ' Columns.Count 21.
                SheepGoatsLoc_ColNum = SheepGoatsLoc_ColNum + 1
                If .Columns.Count < SheepGoatsLoc_ColNum + 1 Then
                    .Columns.Count = SheepGoatsLoc_ColNum + 1
                End If
                .ColumnHeader.Columns(SheepGoatsLoc_ColNum).Label = Animal.Name

                RowNum = 0
                ' The Value is Animal.Location as stored, and the same value indexes
                ' Farm.Locations.
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = cboLocation
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.Location

                RowNum = RowNum + 1

                Dim btn As New FarPoint.Win.Spread.CellType.ButtonCellType
                btn.Text = Animal.Recipe
                btn.TwoState = False
                ' A blank or all-space recipe, such as " ", gives a locked text cell. Any other
                ' recipe gives an unlocked button showing the recipe name.
                If Trim(Animal.Recipe) <> "" Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = btn
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = txtCell
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.Recipe
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                End If

                RowNum = RowNum + 1
                ' The animal type is shown in the current culture's wording through
                ' CultureSpecificVal, while the flags above test the stored value.
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = cboAnimalType
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = CultureSpecificVal(Animal.AnimalType)

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = cboBoolean
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.Meat_Breed

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal0Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.NumAnimals

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal2Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.Age

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal0Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.DaysPreg
                ' Growing groups get no pregnancy input. Every other type gets an editable cell,
                ' so the lock is set both ways and never left at a default.
                If GrowingSheepOrGoat Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                End If

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal0Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.DaysSinceCalving
                ' Days in milk is editable only for lactating sheep and goats; dry and growing
                ' groups see it locked.
                If DairySheepOrGoat = False Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                End If

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal2Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.CalvingInterval
                If GrowingSheepOrGoat Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                End If

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal0Cell
                ' Litter birth weight goes through DisplayWeight like the other weights, and the
                ' row label shows kg or lbs to match My.Settings.Metric.
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = DisplayWeight(Animal.CBW)
                If GrowingSheepOrGoat Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                End If

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal2Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.AOFC
                If GrowingSheepOrGoat Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                End If

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal1Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = DisplayWeight(Animal.MilkProduction)
                If DairySheepOrGoat = False Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                End If

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal2Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.MilkFat
                If DairySheepOrGoat = False Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                End If

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal2Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.MilkProtein
                If DairySheepOrGoat = False Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                End If

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal2Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.BCS5

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal2Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.Target_BCS5

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal0Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.DaysToReachTargetBCS

                RowNum = RowNum + 1
                ' Metric depth is shown with no decimals, and inches are shown with two decimals.
                If My.Settings.Metric Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal0Cell
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal2Cell
                End If
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = DisplayExtraSmDepth(Animal.HairDepth)

                RowNum = RowNum + 1
                ' Clean wool is shown as whole numbers when metric and with three decimals
                ' otherwise, and the value goes through Display_g_OR_lbs.
                If My.Settings.Metric Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal0Cell
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal3Cell
                End If
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Display_g_OR_lbs(Animal.CleanWool)
                ' All goat columns lock Clean Wool through MilkingSheepOrGoat, whatever their
                ' stage.
                If MilkingSheepOrGoat = False Then
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                Else
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                End If

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal1Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = DisplayWeight(Animal.MeanFBW)

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal1Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = DisplayWeight(Animal.MatureFBW)

                RowNum = RowNum + 1
                .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = Decimal3Cell
                .Cells(RowNum, SheepGoatsLoc_ColNum).Value = DisplayWeight(Animal.ADG)

                RowNum = RowNum + 1
                'Use the water source list only when the farm has water sources
                If Farm.WaterSources.Count > 0 Then
                    ' When the farm has water sources, a stored "None" or blank source is shown as
                    ' the localized "None" entry. Any other source is shown exactly as stored.
                    .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = cboWaterSources
                    If Animal.WaterSource = "None" Or Trim(Animal.WaterSource) = "" Then
                        .Cells(RowNum, SheepGoatsLoc_ColNum).Value = RM.GetString("None")
                    Else
                        .Cells(RowNum, SheepGoatsLoc_ColNum).Value = Animal.WaterSource
                    End If
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = False
                Else
                    ' With no farm water sources there is nothing to pick, so the cell is a locked
                    ' text cell reading the localized "None".
                    .Cells(RowNum, SheepGoatsLoc_ColNum).CellType = txtCell
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Value = RM.GetString("None")
                    .Cells(RowNum, SheepGoatsLoc_ColNum).Locked = True
                End If

                RowNum = RowNum + 1
            Next

            ' LastRow is 22 whether or not any groups were loaded, because each pass of the loop
            ' ends with RowNum at 23. SetUp_Excess_Rows counts rows only up to this index.
            LastRow = RowNum - 1

            .Rows.Count = RowNum

            ' Adds 10% to the widest label's preferred width, so 150 pixels becomes 165.
            Sheet.RowHeader.Columns(0).Width = 1.1 * Sheet.RowHeader.Columns(0).GetPreferredWidth

            Sheet.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single

            If .Columns.Count > 0 Then

                ' One range call centres every cell, including the blank columns after the last
                ' group.
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

                For i = 0 To .Columns.Count - 1
                    ' Each column is sized to its content, so unused blank columns shrink to the
                    ' width of their " " header.
                    .Columns(i).Width = Sheet.Columns(i).GetPreferredWidth
                Next
            End If

            ' Called last, after the columns and their animal names are in place.
            Me.SetUp_Cattle_Notes()

        End With

    End Sub

    ''' <summary>
    ''' Pads the active sheet with locked blank rows so the grid fills the control's height. It
    ''' relies on LastRow from the last sheet build.
    ''' </summary>
    Sub SetUp_Excess_Rows()

        Dim NumRows_Total As Integer
        Dim NumRows_Total_ToFit As Integer
        Dim NumRows_ToAdd As Integer

        ' AppearanceFunctions.NumRowsToFit gives the row count that the padding aims for.
        NumRows_Total_ToFit = AppearanceFunctions.NumRowsToFit(fpSheepGoats)

        'Remove rows that went past bottom of sheet due to top split
        If fpSheepGoats.ActiveSheet.Rows.Count > 0 Then

            'Only count up to LastRow, as later rows that aren't supposed to be showing are sometimes left
            NumRows_Total = 0
            ' Only visible rows at or below LastRow count, so hidden rows or leftover rows past
            ' the data make more padding. For example, 23 visible data rows and a target of 30
            ' gives 7 rows to add.
            For i = 0 To fpSheepGoats.ActiveSheet.Rows.Count - 1
                If i <= LastRow Then 'skip rows after LastRow
                    If fpSheepGoats.ActiveSheet.Rows(i).Visible = True Then
                        NumRows_Total = NumRows_Total + 1
                    End If
                End If
            Next

            If NumRows_Total < NumRows_Total_ToFit Then

                NumRows_ToAdd = NumRows_Total_ToFit - NumRows_Total

                With fpSheepGoats.ActiveSheet.Rows

                    ' New rows are appended at the end of the current row count, while the loop
                    ' below locks rows LastRow+1 onward. Those ranges match when Rows.Count is
                    ' LastRow+1, as right after a build.
                    .Count = .Count + NumRows_ToAdd

                    ' Locking the padding keeps users from typing into rows that belong to no
                    ' attribute.
                    For i = LastRow + 1 To LastRow + NumRows_ToAdd
                        fpSheepGoats.ActiveSheet.Rows(i).Locked = True
                    Next

                End With

                ' The padded case keeps the vertical scroll bar visible, and the full-sheet case
                ' below shows it only when needed.
                fpSheepGoats.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always

            Else

                fpSheepGoats.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

            End If


        Else

            ' An empty sheet is filled entirely with blank, locked filler rows, with blank row
            ' labels and column 0 cleared.
            fpSheepGoats.ActiveSheet.Rows.Count = 0 'Set to 0 rows so next line goes straight to desired # rows
            fpSheepGoats.ActiveSheet.Rows.Count = NumRows_Total_ToFit

            For i = 0 To NumRows_Total_ToFit - 1
                fpSheepGoats.ActiveSheet.RowHeader.Rows(i).Label = " "
                fpSheepGoats.ActiveSheet.Cells(i, 0).Text = " "
                fpSheepGoats.ActiveSheet.Cells(i, 0).Locked = True
            Next

            fpSheepGoats.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always

        End If

    End Sub

End Class

Imports System.Drawing.Printing
Partial Public Class frmCattleInputs
    Inherits System.Windows.Forms.Form

    Public Sub Color_Rows(ByVal Sheet As FarPoint.Win.Spread.SheetView)
        Dim i As Integer
        Dim Count As Integer
        Dim RowsToColor As Integer = -1

        Count = Sheet.Rows.Count - 1
        For i = 0 To Count
            ' Hidden rows are skipped and do not advance the counter, so the visible rows keep
            ' alternating colors after filtering.
            If Sheet.Rows(i).Visible = True Then
                RowsToColor = RowsToColor + 1
                ' The first visible row has counter 0 and gets the OddRowColor setting.
                If RowsToColor Mod 2 = 0 Then
                    'Even_Row, lighter color
                    Sheet.Rows(i).BackColor = My.Settings.OddRowColor
                Else
                    'Odd_Row, darker color
                    Sheet.Rows(i).BackColor = My.Settings.EvenRowColor
                End If
            End If
        Next i
    End Sub

    Public Sub Re_Set_Up_Cattle(ByVal LocationName As String, ByVal CattleName As String, Optional ByVal newCattleName As String = "", Optional ByVal newLocationName As String = "")
        ' the new names are only populated when the cattle group is being changed.
        Dim I As Integer
        Dim iTab As Integer
        Dim iCol As Integer = -1
        Dim ThisCattle As Cattle_Group
        Dim RequestedCattleName As String
        Dim RequestedLocationName As String

        'These are the requested names
        If newCattleName = "" Then
            RequestedCattleName = CattleName
        Else
            RequestedCattleName = newCattleName
        End If

        If newLocationName = "" Then
            RequestedLocationName = LocationName
        Else
            RequestedLocationName = newLocationName
        End If

        'Repopulate the Cattle information
        ThisCattle = Farm.Locations(RequestedLocationName).Cattle(RequestedCattleName)
        ' This runs before any cell is written, so every value written to the sheet below comes
        ' after this call.
        ThisCattle.TargetWeightsAndGain()

        'Now write it out to the Inputs screen
        'Find the cattle group on the sheet if it already exists. Use the old name, if there was a change
        With fpCattleInputs.Sheets(0)
            For I = 0 To .ColumnCount - 1
                ' A column is identified by both its header label and its row 0 location, because
                ' the same cattle name can exist at more than one location. SetUp_Cattle_Column
                ' writes exactly these two keys, so they must stay in the header and row 0.
                If .ColumnHeader.Columns(I).Label = CattleName AndAlso .Cells(0, I).Value = LocationName Then
                    iCol = I
                    Exit For
                End If
            Next I
        End With

        ' iCol stays -1 when no column on the first sheet matches, and the first sheet is then
        ' left unchanged here.
        If iCol >= 0 Then
            'This code is here to handle the incomplete cattle group issue when adding cattle groups.
            'Sometimes when the exception occured in Cattle Groups, blank information was left in variables and
            'this code could not write blank information to the spreadsheet. Now that the information exists on
            'the spreadsheet, this will succeed with populating to the sheet.
            SetUp_Cattle_Column(fpCattleInputs.Sheets(0), iCol, RequestedLocationName, RequestedCattleName)
        End If


        If newLocationName = "" Then
            'Only find the possible location tab if a location has not been changed. Otherwise the 
            'location tabs are repopulated to reflect the changed information., by location/section
            ' Find the tab where this Cattle Group exists
            If fpCattleInputs.Sheets.Count > 1 Then
                For I = 0 To fpCattleInputs.Sheets.Count - 1
                    If fpCattleInputs.Sheets(I).SheetName = LocationName Then
                        iTab = I
                        Exit For
                    End If
                Next I
            End If

            ' Find the cattle column in this tab
            With fpCattleInputs.Sheets(iTab)
                For I = 0 To .ColumnCount - 1
                    If .ColumnHeader.Columns(I).Label = CattleName AndAlso .Cells(0, I).Value = LocationName Then
                        iCol = I
                        Exit For
                    End If
                Next I
            End With

            ' Set up the column values on this tab
            SetUp_Cattle_Column(fpCattleInputs.Sheets(iTab), iCol, LocationName, RequestedCattleName)

        Else
            'There was a location change
            Re_Set_Up_Location_Tab(LocationName, False)
            Re_Set_Up_Location_Tab(newLocationName, False)
        End If

    End Sub

    Public Sub SetUp_Cattle_Column(ByVal Sheet As FarPoint.Win.Spread.SheetView, ByVal col As Integer, ByVal LocationName As String, ByVal CattleName As String)
        Dim Cattle As Cattle_Group
        Dim isGrowing As Boolean
        Dim isProduction As Boolean
        Dim isPregCheck As Boolean
        Dim row As Integer = 0

        ' All the cattle inputs are defined in here. Fields are given
        ' appropriate locks depending on what type of animal is being
        ' entered.

        Cattle = Farm.Locations(LocationName).Cattle(CattleName)
        Dim AnimalType As String = Cattle.AnimalType

        ' An animal type not listed here leaves all three flags False, so its column is locked
        ' like a Dry Cow's.
        Select Case AnimalType
            Case "Lactating Dairy Cow"
                isGrowing = False
                isProduction = True
                isPregCheck = True
            Case "Lactating Beef Cow"
                isGrowing = False
                isProduction = True
                isPregCheck = True
            Case "Dry Cow"
                isGrowing = False
                isProduction = False
                isPregCheck = False
            Case "Replacement Heifer"
                isGrowing = False
                isProduction = False
                isPregCheck = True
            Case "Growing/Finishing"
                isGrowing = True
                isProduction = False
                isPregCheck = True
            Case "Dual Purpose"
                isGrowing = False
                isProduction = True
                isPregCheck = True
        End Select
        Dim AOFC_Calculation As String = Cattle.IOFC_Calculation

        'Sheet 1, Actual Inputs
        With Sheet
            'Row 0, Location
            .ColumnHeader.Columns(col).Label = Cattle.Name
            .Cells(row, col).Value = Cattle.Location

            'Row 1, Recipe
            row += 1
            Dim Btn As New FarPoint.Win.Spread.CellType.ButtonCellType
            Btn.Text = Cattle.Recipe
            Btn.TwoState = False

            ' The recipe becomes a clickable button only when one is named. A blank recipe gets a
            ' locked text cell so an empty button is never shown.
            If Trim(Cattle.Recipe) <> "" Then
                .Cells(row, col).CellType = Btn
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).CellType = txtCell
                .Cells(row, col).Value = Cattle.Recipe
                .Cells(row, col).Locked = True
            End If

            'Row 2, Animal type
            row += 1
            .Cells(row, col).Value = CultureSpecificVal(Cattle.AnimalType)

            'Row 3 Num Animals
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = Cattle.NumAnimals

            'Row 4 Days in Cycle
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = Cattle.DaysInCycle

            'Row 5 Age Days
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.Age

            'Row 6 Days Preg
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = Cattle.DaysPreg
            ' Growing animals have no pregnancy or calving history, so this field and the other
            ' calving and body weight inputs are locked for them.
            If isGrowing = True Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 7 DaysSinceCalving
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = Cattle.DaysSinceCalving
            ' Calving and milk fields are editable only for animal types flagged isProduction.
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 8 Calving Interval
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.CalvingInterval
            If isGrowing = True Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 9 Parity Calc'd
            row += 1
            Dim temp As Integer
            ' If cow is not old enough to have parities, then don't try and calculate it
            If Cattle.Age < Cattle.AOFC Then
                temp = 0
                ' The CalvingInterval check below avoids dividing by zero, since calving interval can be zero in a replacement heifer.
            ElseIf Cattle.CalvingInterval > 0 Then
                ' Parity is one for the first calving plus one per full calving interval since
                ' then. For example, Age 1100, AOFC 700 and CalvingInterval 365 give 1 + Floor(400
                ' / 365) = 2, and Age 1000 gives 1 + Floor(300 / 365) = 1.
                temp = 1 + System.Math.Floor((Cattle.Age - Cattle.AOFC) / Cattle.CalvingInterval)
            Else
                temp = 0
            End If
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = temp
            .Cells(row, col).Locked = True

            'Row 10 BW
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.CBW)
            If isGrowing = True Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 11 AOFC
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.AOFC
            If isGrowing = True Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 12 Milk Production
            row += 1
            .Cells(row, col).CellType = Decimal1Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.MilkProduction)
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 13 Milk Fat
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.MilkFat
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 14 Milk Protein
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.MilkProtein
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            ' add milk crude protein.  But first must divide milk protein by .93 to get milk CP, used to do this on the year sheet, but want to put it on the measured values sheet.
            ' If you try and put a formula in the cell instead, you get an error because your trying to write over the cell.  That is why you just write value in, and divide by .93 there.  
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            ' For example, a milk protein of 3.10 is written here as 3.10 / 0.93 = 3.33.
            .Cells(row, col).Value = (Cattle.MilkProtein / 0.93)
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 15 Milk Lactose
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.MilkLactose
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ? Predicted or Actual Milk
            row += 1
            ' Any value other than "Predicted" shows the actual milk choice.
            If AOFC_Calculation = "Predicted" Then
                .Cells(row, col).Value = RM.GetString("Use Predicted Milk")
            Else
                .Cells(row, col).Value = RM.GetString("Use Actual Milk")
            End If
            'Row ? Actual's Milk Production
            row += 1
            .Cells(row, col).CellType = Decimal1Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.Actual_MilkProduction)
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ? Actual's Milk Fat
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.Actual_MilkFat
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ? Actual's Milk Protein
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.Actual_MilkProtein
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ? Actual's Milk Crude Protein
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = (Cattle.Actual_MilkProtein / 0.93)
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ? Actual's Milk Lactose
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.Actual_MilkLactose
            If isProduction = False Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 16 BCS1 - 9
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.BCS9

            'Row 17 BCS1 - 5
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.BCS5

            'Row 18 Target BCS1 - 9
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.Target_BCS9
            ' Target BCS fields are locked for every type with isPregCheck True, so only Dry Cow
            ' (and any unlisted type) can edit them.
            If isPregCheck = True Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 19 Target BCS1 - 5
            row += 1
            .Cells(row, col).CellType = Decimal2Cell
            .Cells(row, col).Value = Cattle.Target_BCS5
            If isPregCheck = True Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row 20 Days To Reach Target BCS
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = Cattle.DaysToReachTargetBCS
            If isPregCheck = True Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ??? Breed Type
            row += 1
            .Cells(row, col).Value = CultureSpecificVal(Cattle.BreedType)

            'Row ??? Breeding System
            row += 1
            .Cells(row, col).Value = CultureSpecificVal(Cattle.BreedingSystem)

            'Row ??? %Breed 1
            row += 1
            .Cells(row, col).Value = CultureSpecificVal(Cattle.Breed_1)

            'Row ??? %Breed 2
            row += 1
            .Cells(row, col).Value = CultureSpecificVal(Cattle.Breed_2)

            'Row ??? %Breed 3
            row += 1
            .Cells(row, col).Value = CultureSpecificVal(Cattle.Breed_3)

            'Row ??? Additive
            row += 1
            ' Non-dairy breeds always get an editable additive list. For dairy breeds, only
            ' heifers and growing cattle get the list, and other types get a locked plain cell.
            If Cattle.BreedType <> "Dairy" Then
                .Cells(row, col).CellType = cboAdditive
                .Cells(row, col).Value = CultureSpecificVal(Cattle.Additive)
                .Cells(row, col).Locked = False
                ' Each additive branch advances row to the HairDepth row.
                row += 1
            Else
                Select Case AnimalType
                    Case "Replacement Heifer", "Growing/Finishing"
                        .Cells(row, col).CellType = cboAdditive
                        .Cells(row, col).Value = CultureSpecificVal(Cattle.Additive)
                        .Cells(row, col).Locked = False
                        row += 1
                    Case Else
                        .Cells(row, col).CellType = New FarPoint.Win.Spread.CellType.GeneralCellType
                        .Cells(row, col).Value = CultureSpecificVal(Cattle.Additive)
                        .Cells(row, col).Locked = True
                        row += 1
                End Select
            End If

            'Row ??? HairDepth
            ' The metric display uses one decimal place and the other display uses two.
            If My.Settings.Metric = True Then
                .Cells(row, col).CellType = Decimal1Cell
            Else
                .Cells(row, col).CellType = Decimal2Cell
            End If
            .Cells(row, col).Value = DisplaySmDepth(Cattle.HairDepth)

            'Row ??? Coat Condition
            row += 1
            .Cells(row, col).Value = CultureSpecificVal(Cattle.CoatCondition)

            'Row ??? Panting
            row += 1
            .Cells(row, col).Value = CultureSpecificVal(Cattle.Panting)

            ' Row Measured Weight
            row += 1
            .Cells(row, col).Value = CultureSpecificVal(Cattle.Scale_Weight)

            ' Measured weight is locked only for Growing/Finishing animals.
            If Cattle.AnimalType = "Growing/Finishing" Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ??? HowToComputeGain
            row += 1
            ' Each animal type gets its own gain list. Replacement heifers get cbo3Gain,
            ' Growing/Finishing gets cboGain_NoSWG, and all other types get cboGain_NoPeriod.
            Select Case Cattle.AnimalType
                Case "Replacement Heifer"
                    .Cells(row, col).CellType = cbo3Gain
                Case "Growing/Finishing"
                    .Cells(row, col).CellType = cboGain_NoSWG
                Case Else
                    .Cells(row, col).CellType = cboGain_NoPeriod
            End Select
            .Cells(row, col).Value = CultureSpecificVal(Cattle.HowToComputeGain)

            'Row ??? Mean SBW
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.MeanSBW)
            ' The mean weights and the period in/out weights and dates lock in opposite ways, so
            ' exactly one of the two sets can be edited for a given gain method.
            If Cattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ??? Mean FBW
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.MeanFBW)
            If Cattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ??? Mature SBW
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.MatureSBW)
            ' Mature weights are locked for Growing/Finishing animals and editable for all other
            ' types.
            If Cattle.AnimalType = "Growing/Finishing" Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ??? Mature FBW
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.MatureFBW)
            If Cattle.AnimalType = "Growing/Finishing" Then
                .Cells(row, col).Locked = True
            Else
                .Cells(row, col).Locked = False
            End If

            'Row ??? Period In SBW
            row += 1
            .Cells(row, col).CellType = Decimal3Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.PeriodInSBW)
            If Cattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If

            'Row ??? Period Out SBW
            row += 1
            .Cells(row, col).CellType = Decimal3Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.PeriodOutSBW)
            If Cattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If

            'Row ??? Period In FBW
            row += 1
            .Cells(row, col).CellType = Decimal3Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.PeriodInFBW)
            If Cattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If

            'Row ??? Period Out FBW
            row += 1
            .Cells(row, col).CellType = Decimal3Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.PeriodOutFBW)
            If Cattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If

            'Row ??? Final SBW
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.FinalSBW)
            ' Final weights are editable only for replacement heifers and Growing/Finishing
            ' animals, whose gain toward a final weight is entered.
            If Cattle.AnimalType = "Replacement Heifer" Or Cattle.AnimalType = "Growing/Finishing" Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If

            'Row ??? Final FBW
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = DisplayWeight(Cattle.FinalFBW)
            If Cattle.AnimalType = "Replacement Heifer" Or Cattle.AnimalType = "Growing/Finishing" Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If

            'Row ??? Period Date Start
            row += 1
            .Cells(row, col).CellType = dateCell
            .Cells(row, col).Value = Cattle.PeriodDate_Start
            If Cattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If

            'Row ??? Period Date End
            row += 1
            .Cells(row, col).CellType = dateCell
            .Cells(row, col).Value = Cattle.PeriodDate_End
            If Cattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If

            'Row ??? Days In Period
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = Cattle.DaysInPeriod
            If Cattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).Locked = True
            End If

            'Row ??? ADG
            row += 1
            .Cells(row, col).CellType = Decimal3Cell
            ' Only "Use Inputted ADG" makes this cell editable. With "Use Target SWG" the row
            ' shows Target_SWG instead of ADG. Any other value leaves the previous value and lock
            ' state in the cell.
            Select Case Cattle.HowToComputeGain
                Case "Use Target SWG"
                    .Cells(row, col).Value = DisplayWeight(Cattle.Target_SWG)
                    .Cells(row, col).Locked = True
                Case "Use Inputted ADG"
                    .Cells(row, col).Value = DisplayWeight(Cattle.ADG)
                    .Cells(row, col).Locked = False
                Case "Use Period In/Out"
                    .Cells(row, col).Value = DisplayWeight(Cattle.ADG)
                    .Cells(row, col).Locked = True
            End Select

            'Row ??? Feedlot Final Body Fat
            row += 1
            .Cells(row, col).CellType = Decimal0Cell
            .Cells(row, col).Value = Cattle.FinalBodyFat

            'Row ??? Water Sources
            row += 1
            ' With no farm water sources there is nothing to choose from, so the cell becomes
            ' locked text showing "None". A blank or "None" source is shown as the localized
            ' "None" so it matches the list entry.
            If Farm.WaterSources.Count > 0 Then
                .Cells(row, col).CellType = cboWaterSources
                If Cattle.WaterSource = "None" Or Trim(Cattle.WaterSource) = "" Then
                    .Cells(row, col).Value = RM.GetString("None")
                Else
                    .Cells(row, col).Value = Cattle.WaterSource
                End If
                .Cells(row, col).Locked = False
            Else
                .Cells(row, col).CellType = txtCell
                .Cells(row, col).Value = RM.GetString("None")
                .Cells(row, col).Locked = True
            End If

            ' The row counter is advanced past the water source row so that one row is left as a
            ' buffer below it.
            row += 1
            'Just a buffer row to set off the water sources

        End With

    End Sub

End Class

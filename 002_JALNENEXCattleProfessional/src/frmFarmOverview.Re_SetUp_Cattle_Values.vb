' Fills the first sheet of fpData with a single column describing one Cattle_Group, one attribute
' per row. The layout depends on C.Species: "Cattle" gets a 49-row cattle layout, and any other
' value gets a 23-row sheep and goat layout. Each branch first builds its drop-down cell types
' from RM.GetString text and sets three lock flags from C.AnimalType. It then writes rows top to
' bottom with a running row counter, locking or bolding cells by those flags and by
' C.HowToComputeGain. Both branches end the same way: store the last written row in LastCattleRow,
' trim the sheet to that size, fit column 0 and call Format_Cattle_Values. Row positions come only
' from the order of writes, so adding or removing a write shifts every row below it.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

#Region "Subroutine Set up Cattle Spreadsheet"
    ''' <summary>
    ''' Only the exact text "Cattle" takes the cattle layout; any other species, including an empty
    ''' one, falls through to the sheep and goat branch after Else.
    ''' </summary>
    Public Sub Re_SetUp_Cattle_Values(ByVal C As Cattle_Group)
        If C.Species = "Cattle" Then
            'Establish combo boxes 
            Dim CB_TF As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' True/False list used in this branch only by the scale-weight row; both entries come
            ' from RM.GetString, so the displayed words follow that lookup rather than the Boolean
            ' names.
            Dim TF() As String = {RM.GetString("True"), RM.GetString("False")}
            CB_TF.Items = TF
            CB_TF.MaxDrop = 2

            Dim CB_At As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' Six animal types, with MaxDrop 5 so one entry needs scrolling; the order here is the
            ' order the user sees, unlike the breed list below.
            Dim AT() As String = {RM.GetString("Lactating Dairy Cow"), RM.GetString("Lactating Beef Cow"), _
                                  RM.GetString("Dry Cow"), RM.GetString("Replacement Heifer"), _
                                  RM.GetString("Growing/Finishing"), RM.GetString("Dual Purpose")}
            CB_At.Items = AT
            CB_At.MaxDrop = 5

            Dim CB_Bt As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim BT() As String = {RM.GetString("Dairy"), RM.GetString("Dairy x Beef"), RM.GetString("Beef")}
            CB_Bt.Items = BT
            CB_Bt.MaxDrop = 3

            Dim CB_BS As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim BS() As String = {RM.GetString("Straightbred"), RM.GetString("2-Way Cross"), RM.GetString("3-Way Cross")}
            CB_BS.Items = BS
            CB_BS.MaxDrop = 3

            Dim CB_Br As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' Breed list shared by all three breed rows. It is sorted after lookup, so its order
            ' follows the looked-up names, and "-" is the one entry placed as literal text. No
            ' MaxDrop is set, so the control's own default applies.
            Dim B_Breeds() As String = {"-", RM.GetString("Angus"), RM.GetString("Ayrshire"), _
                                       RM.GetString("Brown Swiss"), _
                                       RM.GetString("Braford"), RM.GetString("Brahman"), RM.GetString("Brangus"), _
                                       RM.GetString("Braunvieh"), _
                                       RM.GetString("Canchin"), RM.GetString("Charolais"), _
                                       RM.GetString("Chianina"), RM.GetString("Friesian"), _
                                       RM.GetString("Galloway"), RM.GetString("Gelbvieh"), RM.GetString("Guernsey"), _
                                       RM.GetString("Gir"), RM.GetString("Guzeratb"), RM.GetString("Hereford"), _
                                       RM.GetString("Holstein"), _
                                       RM.GetString("Jersey"), RM.GetString("Limousin"), RM.GetString("Longhorn"), _
                                       RM.GetString("Maine Anjou"), RM.GetString("Nellore"), RM.GetString("Piedmontese"), _
                                       RM.GetString("Pinzgauer"), RM.GetString("Polled Hereford"), RM.GetString("Red Poll"), RM.GetString("Sahiwalb"), RM.GetString("Salers"), RM.GetString("Santa Gertudis"), _
                                       RM.GetString("Shorthorn"), _
                                       RM.GetString("Simmental"), RM.GetString("South Devon"), _
                                       RM.GetString("Tarentaise"), RM.GetString("Wagyu"), RM.GetString("Bonsmara")}
            'Sort the array 
            Array.Sort(B_Breeds)
            CB_Br.Items = B_Breeds


            Dim CB_Ad As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' Feed-additive choices for the additive row; whether that row actually shows this
            ' list depends on breed type and animal type further down.
            Dim AD() As String = {RM.GetString("None"), RM.GetString("Ionophore"), RM.GetString("Ionophore + Implant")}
            CB_Ad.Items = AD
            CB_Ad.MaxDrop = 3

            Dim CB_Pr As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim PR() As String = {RM.GetString("None")}
            CB_Pr.Items = PR
            CB_Pr.MaxDrop = 0

            Dim CB_Ch As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' Coat-condition choices for the coat row; MaxDrop 4 shows all four entries without
            ' scrolling.
            Dim CH() As String = {RM.GetString("Clean and Dry"), _
                                  RM.GetString("Some Mud"), RM.GetString("Mud on Legs"), RM.GetString("Heavily Covered")}
            CB_Ch.Items = CH
            CB_Ch.MaxDrop = 4

            Dim CB_Pn As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim PN() As String = {RM.GetString("None"), RM.GetString("Rapid/Shallow"), RM.GetString("Open Mouth")}
            CB_Pn.Items = PN
            CB_Pn.MaxDrop = 4

            Dim CB_CV As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim CV() As String = {RM.GetString("Level 1"), RM.GetString("Level 2")}
            CB_CV.Items = CV
            CB_CV.MaxDrop = 2

            Dim CB_Pd As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim ANIMAL_RESPONSE_MODELS() As String = {"Seo", "Fox", "Cannas", "Dairy NRC"}
            CB_Pd.Items = ANIMAL_RESPONSE_MODELS
            CB_Pd.MaxDrop = 4

            Dim CB_Bch As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim Body_Comp() As String = {RM.GetString("Protein-B3"), RM.GetString("CHO-B2")}
            CB_Bch.Items = Body_Comp
            CB_Bch.MaxDrop = 2

            Dim CB_HowCompute As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' Three gain-method lists: CB_HowCompute offers all three methods, CB_GTime drops the
            ' target option and CB_TSWG drops the period option. The gain-method row picks one by
            ' animal type.
            Dim How_Computer_Gain() As String = {RM.GetString("Use Target SWG"), RM.GetString("Use Inputted ADG"), RM.GetString("Use Period In/Out")}
            CB_HowCompute.Items = How_Computer_Gain
            CB_HowCompute.MaxDrop = 3

            Dim CB_GTime As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim Gain_Time_Period() As String = {RM.GetString("Use Inputted ADG"), RM.GetString("Use Period In/Out")}
            CB_GTime.Items = Gain_Time_Period
            CB_GTime.MaxDrop = 2

            Dim CB_TSWG As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim TSWG() As String = {RM.GetString("Use Target SWG"), RM.GetString("Use Inputted ADG")}
            CB_TSWG.Items = TSWG
            CB_TSWG.MaxDrop = 2

            Dim CB_WS As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' The upper bound Count makes Count + 1 slots because VB bounds are inclusive. Slot 0
            ' holds the looked-up "None" and source i goes to slot i + 1, so two sources give
            ' three items.
            Dim WS_Source(0 To Farm.WaterSources.Count) As String
            WS_Source(0) = RM.GetString("None")
            If Farm.WaterSources.Count > 0 Then
                For i As Integer = 0 To Farm.WaterSources.Count - 1
                    WS_Source(i + 1) = Farm.WaterSources(i).Name
                Next
            End If
            CB_WS.Items = WS_Source
            If Farm.WaterSources.Count > 0 Then
                ' Visible drop height is capped at three. One source gives 2 items and 2 visible
                ' rows; five sources give 6 items with 3 visible; with no sources the list holds
                ' only "None" and shows 1.
                CB_WS.MaxDrop = Math.Min(Farm.WaterSources.Count + 1, 3)
            Else
                CB_WS.MaxDrop = 1
            End If

            'Other Cells 
            Dim T_Cell0 As New GeneralCellType
            T_Cell0.WordWrap = False
            Dim T_Cell1 As New TextCellType
            Dim T_Cell2 As New DateTimeCellType
            T_Cell2.DateTimeFormat = DateTimeFormat.Custom
            T_Cell2.MinimumDate = New DateTime(1999, 12, 31)

            Dim ShowSBWLbs As Boolean = My.Settings.Show_SBW_Variables
            Dim ShowFBWLbs As Boolean = My.Settings.Show_FBW_Variables


            'Set Bold and regular font 
            Dim MyFont As New Font(fpData.Font, FontStyle.Regular)
            Dim MyBold As New Font(fpData.Font, FontStyle.Bold)

            'Locations 
            Dim LOCATIONS(0) As String
            LOCATIONS(0) = "" 'Set 0 element (for new sheet)
            If Not IsNothing(Farm.Locations) Then
                ReDim LOCATIONS(Farm.Locations.Count - 1)
                Farm.Location_Names.CopyTo(LOCATIONS, 0)
                Array.Sort(LOCATIONS)
            End If
            Dim CB_LOC As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            CB_LOC.Items = LOCATIONS

            ' holdVal is cleared before the sheet is rebuilt from C.
            holdVal = Nothing
            'Now add values from cattle array to spreadsheet
            Dim ACT_SHEET As SheetView = fpData.Sheets(0)
            ' 500 rows guarantee room for every write below; the count is cut back to
            ' LastCattleRow + 1 once the last row is written.
            ACT_SHEET.Rows.Count = 500
            ' Every write goes to column 0; col is never changed, so one group fills the whole
            ' sheet.
            Dim col As Integer = 0
            Dim r_locked, r_target, r_nohdg As Boolean

            'Locks used to time and cattle events 
            Select Case C.AnimalType
                Case "Lactating Dairy Cow"
                    r_locked = False
                    r_target = False
                    r_nohdg = True
                Case "Lactating Beef Cow"
                    r_locked = False
                    r_target = False
                    r_nohdg = True
                Case "Dry Cow"
                    r_locked = False
                    r_target = False
                    r_nohdg = False
                Case "Replacement Heifer"
                    r_locked = False
                    r_target = True
                    r_nohdg = False
                Case "Growing/Finishing"
                    r_locked = True
                    r_target = True
                    r_nohdg = False
                Case "Dual Purpose"
                    r_locked = False
                    r_target = False
                    r_nohdg = True
                Case Else
                    r_locked = False
                    r_target = False
                    r_nohdg = True
            End Select

            ' The column header carries the group's name, since the sheet shows a single group.
            ACT_SHEET.ColumnHeader.Columns(col).Label = C.Name
            Dim row As Integer = 0


            ' Row 0 is the location combo; C.Location is written unchanged, whatever the sorted
            ' list holds.
            ACT_SHEET.Cells(row, col).CellType = CB_LOC
            ACT_SHEET.Cells(row, col).Value = C.Location
            row += 1
            ' Row 1: a non-blank recipe becomes an unlocked button labelled with the recipe name
            ' and no cell value; a blank or all-space recipe becomes a locked text cell.
            Dim R_Button As New ButtonCellType
            R_Button.Text = C.Recipe
            R_Button.TwoState = False
            If Trim(C.Recipe) <> "" Then
                ACT_SHEET.Cells(row, col).CellType = R_Button
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).CellType = T_Cell1
                ACT_SHEET.Cells(row, col).Value = C.Recipe
                ACT_SHEET.Cells(row, col).Locked = True
            End If

            row += 1
            ACT_SHEET.Cells(row, col).CellType = CB_At
            ' Stored values go through CultureSpecificVal before landing in combo cells whose
            ' items come from RM.GetString, while the Select Case tests here use the stored values
            ' directly.
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.AnimalType)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.NumAnimals
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.DaysInCycle
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.Age
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.DaysPreg
            'Set to different font based on breeding condition
            Select Case C.AnimalType
                Case "Replacement Heifer", "Dry Cow"
                    ACT_SHEET.Cells(row, col).Font = MyBold
                Case Else
                    ACT_SHEET.Cells(row, col).Font = MyFont
            End Select

            If r_locked Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.DaysSinceCalving
            ' Days since calving (row 7) is editable only when r_nohdg is set. For example, a
            ' Lactating Dairy Cow can edit it, while a Dry Cow sees it locked.
            If r_nohdg Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.CalvingInterval
            If r_locked Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If

            row += 1
            ' The lactation count is derived, not stored. It is 0 before AOFC age, and also 0 when
            ' CalvingInterval is zero or negative, which avoids dividing by it. Otherwise it is 1
            ' + Floor((Age − AOFC) / CalvingInterval). Age 60, AOFC 24, interval 12 gives 1 +
            ' Floor(3) = 4; age 30 gives 1 + Floor(0.5) = 1. Age, AOFC and interval must share a
            ' unit.
            Dim LACT As Integer
            If C.Age < C.AOFC Then
                LACT = 0
            Else
                If C.CalvingInterval > 0 Then
                    LACT = 1 + Math.Floor((C.Age - C.AOFC) / C.CalvingInterval)
                Else
                    LACT = 0
                End If
            End If
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = LACT
            ' The lactation-count cell is always locked because it is recomputed from age, AOFC
            ' and interval on every rebuild.
            ACT_SHEET.Cells(row, col).Locked = True
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.CBW)
            If r_locked Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.AOFC
            If r_locked Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal1Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.MilkProduction)
            ' Milk rows 12 to 16 follow r_nohdg. When it is false (dry cows, heifers,
            ' growing/finishing) they are locked; otherwise they are editable. Only yield, fat and
            ' protein also switch between bold and regular.
            If r_nohdg = False Then
                ACT_SHEET.Cells(row, col).Locked = True
                ACT_SHEET.Cells(row, col).Font = MyFont
            Else
                ACT_SHEET.Cells(row, col).Locked = False
                ACT_SHEET.Cells(row, col).Font = MyBold
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.MilkFat
            If r_nohdg = False Then
                ACT_SHEET.Cells(row, col).Locked = True
                ACT_SHEET.Cells(row, col).Font = MyFont
            Else
                ACT_SHEET.Cells(row, col).Locked = False
                ACT_SHEET.Cells(row, col).Font = MyBold
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.MilkProtein
            If r_nohdg = False Then
                ACT_SHEET.Cells(row, col).Locked = True
                ACT_SHEET.Cells(row, col).Font = MyFont
            Else
                ACT_SHEET.Cells(row, col).Locked = False
                ACT_SHEET.Cells(row, col).Font = MyBold
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ' Row 15 is not a stored field but MilkProtein divided by 0.93. For example, 3.10 is
            ' shown as about 3.33, and it changes whenever MilkProtein does.
            ACT_SHEET.Cells(row, col).Value = C.MilkProtein / 0.93
            If r_nohdg = False Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.MilkLactose
            If r_nohdg = False Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If

            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ' Neither current BCS row sets Locked here, so their lock state does not depend on
            ' animal type.
            ACT_SHEET.Cells(row, col).Value = C.BCS9
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.BCS5
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.Target_BCS9
            ' The target BCS rows and the days-to-target row lock together whenever r_target is
            ' set.
            If r_target Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.Target_BCS5
            If r_target Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.DaysToReachTargetBCS
            If r_target Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If

            row += 1
            ' Breed type, breeding system and three breed rows; all three breed rows share the one
            ' sorted CB_Br list.
            ACT_SHEET.Cells(row, col).CellType = CB_Bt
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.BreedType)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = CB_BS
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.BreedingSystem)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = CB_Br
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.Breed_1)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = CB_Br
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.Breed_2)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = CB_Br
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.Breed_3)
            row += 1
            ' Each path advances row exactly once, so the rows below keep fixed positions.
            ' Non-Dairy breed types get an editable additive combo. For "Dairy", only heifers and
            ' growing/finishing animals get the editable combo; other dairy groups get a locked
            ' general cell showing the additive as text.
            If C.BreedType <> "Dairy" Then
                ACT_SHEET.Cells(row, col).CellType = CB_Ad
                ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.Additive)
                ACT_SHEET.Cells(row, col).Locked = False
                row += 1
            Else
                'Ionophores enabled for heifers and growing/finishing animals
                Select Case C.AnimalType
                    Case "Replacement Heifer", "Growing/Finishing"
                        ACT_SHEET.Cells(row, col).CellType = CB_Ad
                        ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.Additive)
                        ACT_SHEET.Cells(row, col).Locked = False
                        row += 1
                    Case Else
                        ACT_SHEET.Cells(row, col).CellType = New GeneralCellType
                        ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.Additive)
                        ACT_SHEET.Cells(row, col).Locked = True
                        row += 1
                End Select

            End If
            ' Hair depth uses one decimal under metric settings and two otherwise, and is shown
            ' through DisplaySmDepth.
            If My.Settings.Metric Then
                ACT_SHEET.Cells(row, col).CellType = Decimal1Cell
            Else
                ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            End If
            ACT_SHEET.Cells(row, col).Value = DisplaySmDepth(C.HairDepth)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = CB_Ch
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.CoatCondition)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = CB_Pn
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.Panting)

            row += 1
            ' Scale weight uses the True/False list and shares r_locked with the other
            ' growth-fixed rows.
            ACT_SHEET.Cells(row, col).CellType = CB_TF
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.Scale_Weight)
            If r_locked Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If

            row += 1
            ' The gain-method list is narrowed by type: heifers choose between ADG and period
            ' in/out, growing/finishing between target SWG and ADG, and every other type gets all
            ' three.
            Select Case C.AnimalType
                Case "Replacement Heifer"
                    ACT_SHEET.Cells(row, col).CellType = CB_GTime
                Case "Growing/Finishing"
                    ACT_SHEET.Cells(row, col).CellType = CB_TSWG
                Case Else
                    ACT_SHEET.Cells(row, col).CellType = CB_HowCompute
            End Select
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.HowToComputeGain)

            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal3Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.MeanSBW)
            ACT_SHEET.Cells(row, col).Font = MyBold
            ' Lock rules keyed on the stored gain method. "Use Period In/Out" locks mean SBW and
            ' FBW and unlocks the four period weights, both dates and days in period; any other
            ' method reverses this. ADG is editable only under "Use Inputted ADG", so under "Use
            ' Target SWG" the mean weights are editable while period rows and ADG stay locked.
            If C.HowToComputeGain = "Use Period In/Out" Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal3Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.MeanFBW)
            ACT_SHEET.Cells(row, col).Font = MyBold
            If C.HowToComputeGain = "Use Period In/Out" Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.MatureSBW)
            ' Mature weights are locked for growing/finishing groups and editable for every other
            ' type.
            If C.AnimalType = "Growing/Finishing" Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.MatureFBW)
            If C.AnimalType = "Growing/Finishing" Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal3Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.PeriodInSBW)
            If C.HowToComputeGain = "Use Period In/Out" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal3Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.PeriodOutSBW)
            If C.HowToComputeGain = "Use Period In/Out" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal3Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.PeriodInFBW)
            If C.HowToComputeGain = "Use Period In/Out" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal3Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.PeriodOutFBW)
            If C.HowToComputeGain = "Use Period In/Out" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If


            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.FinalSBW)
            ' Final weights are editable only for heifers and growing/finishing groups, the same
            ' two types that lock their target BCS rows.
            If C.AnimalType = "Replacement Heifer" Or C.AnimalType = "Growing/Finishing" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.FinalFBW)
            If C.AnimalType = "Replacement Heifer" Or C.AnimalType = "Growing/Finishing" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If

            row += 1
            ' Period start and end share T_Cell2 and unlock, together with days in period, only
            ' under "Use Period In/Out".
            ACT_SHEET.Cells(row, col).CellType = T_Cell2
            ACT_SHEET.Cells(row, col).Value = C.PeriodDate_Start
            If C.HowToComputeGain = "Use Period In/Out" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = T_Cell2
            ACT_SHEET.Cells(row, col).Value = C.PeriodDate_End
            If C.HowToComputeGain = "Use Period In/Out" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.DaysInPeriod
            If C.HowToComputeGain = "Use Period In/Out" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1

            ACT_SHEET.Cells(row, col).CellType = Decimal3Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.ADG)
            ' ADG is bold only for heifers; its lock comes solely from the gain method.
            If C.AnimalType = "Replacement Heifer" Then
                ACT_SHEET.Cells(row, col).Font = MyBold
            Else
                ACT_SHEET.Cells(row, col).Font = MyFont
            End If
            If C.HowToComputeGain = "Use Inputted ADG" Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1

            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ' Final body fat sets no lock and uses whole-number display.
            ACT_SHEET.Cells(row, col).Value = C.FinalBodyFat
            row += 1


            'Added water sources 
            If Farm.WaterSources.Count > 0 Then
                ACT_SHEET.Cells(row, col).CellType = CB_WS
                If C.WaterSource = "None" Or Trim(C.WaterSource) = "" Then
                    ACT_SHEET.Cells(row, col).Value = RM.GetString("None")
                Else
                    ACT_SHEET.Cells(row, col).Value = C.WaterSource
                End If

                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).CellType = T_Cell1
                ACT_SHEET.Cells(row, col).Value = RM.GetString("None")
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ' In this layout the water-source row is row 48, so LastCattleRow becomes 48 and the
            ' sheet is cut to 49 rows, dropping the rest of the 500.
            LastCattleRow = row - 1
            ACT_SHEET.Rows.Count = LastCattleRow + 1

            ' Column 0 is sized to its widest content before Format_Cattle_Values runs on the
            ' completed, trimmed sheet.
            ACT_SHEET.Columns(0).Width = ACT_SHEET.Columns(0).GetPreferredWidth
            ACT_SHEET = Nothing

            Format_Cattle_Values()
        Else
            'Establish combo boxes 
            Dim CB_TF As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            Dim TF() As String = {RM.GetString("True"), RM.GetString("False")}
            CB_TF.Items = TF
            CB_TF.MaxDrop = 2

            Dim CB_At As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' Six sheep and goat types with MaxDrop 5; each type name also drives the lock flags
            ' and the wool flag below.
            Dim AT() As String = {RM.GetString("Lactating Sheep"), RM.GetString("Dry Sheep"), _
                                  RM.GetString("Growing Sheep"), RM.GetString("Lactating Goat"), RM.GetString("Dry Goat"), RM.GetString("Growing Goat")}
            CB_At.Items = AT
            CB_At.MaxDrop = 5


            Dim CB_WS As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' Same water-source list as the cattle branch: "None" in slot 0 and each farm source
            ' shifted up one slot.
            Dim WS_Source(0 To Farm.WaterSources.Count) As String
            WS_Source(0) = RM.GetString("None")
            If Farm.WaterSources.Count > 0 Then
                For i As Integer = 0 To Farm.WaterSources.Count - 1
                    WS_Source(i + 1) = Farm.WaterSources(i).Name
                Next
            End If
            CB_WS.Items = WS_Source
            If Farm.WaterSources.Count > 0 Then
                CB_WS.MaxDrop = Math.Min(Farm.WaterSources.Count + 1, 3)
            Else
                CB_WS.MaxDrop = 1
            End If

            'Other Cells 
            Dim T_Cell0 As New GeneralCellType
            T_Cell0.WordWrap = False
            Dim T_Cell1 As New TextCellType
            Dim T_Cell2 As New DateTimeCellType
            T_Cell2.DateTimeFormat = DateTimeFormat.Custom
            T_Cell2.MinimumDate = New DateTime(1999, 12, 31)

            Dim ShowSBWLbs As Boolean = My.Settings.Show_SBW_Variables
            Dim ShowFBWLbs As Boolean = My.Settings.Show_FBW_Variables


            'Set Bold and regular font 
            Dim MyFont As New Font(fpData.Font, FontStyle.Regular)
            Dim MyBold As New Font(fpData.Font, FontStyle.Bold)

            'Locations 
            Dim LOCATIONS(0) As String
            LOCATIONS(0) = "" 'Set 0 element (for new sheet)
            If Not IsNothing(Farm.Locations) Then
                ReDim LOCATIONS(Farm.Locations.Count - 1)
                Farm.Location_Names.CopyTo(LOCATIONS, 0)
                Array.Sort(LOCATIONS)
            End If
            Dim CB_LOC As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            CB_LOC.Items = LOCATIONS

            holdVal = Nothing
            'Now add values from cattle array to spreadsheet
            Dim ACT_SHEET As SheetView = fpData.Sheets(0)
            ACT_SHEET.Rows.Count = 500
            Dim col As Integer = 0
            Dim r_locked, r_target, r_nohdg As Boolean

            'Locks used to time and cattle events 
            Select Case C.AnimalType
                Case "Lactating Sheep", "Lactating Goat"
                    r_locked = False
                    r_target = False
                    r_nohdg = True
                Case "Dry Sheep", "Dry Goat"
                    r_locked = False
                    r_target = False
                    r_nohdg = False
                Case "Growing Sheep", "Growing Goat"
                    r_locked = False
                    r_target = True
                    r_nohdg = False
            End Select

            Dim r_wool As Boolean
            ' r_wool is true for the three sheep types only; goats get a locked clean-wool row.
            Select Case C.AnimalType
                Case "Lactating Sheep", "Dry Sheep", "Growing Sheep"
                    r_wool = True
                Case Else
                    r_wool = False
            End Select

            ACT_SHEET.ColumnHeader.Columns(col).Label = C.Name
            Dim row As Integer = 0
            ' Location and recipe rows (0 and 1) are handled exactly as in the cattle branch.
            ACT_SHEET.Cells(row, col).CellType = CB_LOC
            ACT_SHEET.Cells(row, col).Value = C.Location
            row += 1
            Dim R_Button As New ButtonCellType
            R_Button.Text = C.Recipe
            R_Button.TwoState = False
            If Trim(C.Recipe) <> "" Then
                ACT_SHEET.Cells(row, col).CellType = R_Button
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).CellType = T_Cell1
                ACT_SHEET.Cells(row, col).Value = C.Recipe
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = CB_At
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.AnimalType)
            row += 1
            ' Row 3 is the meat-breed flag, shown through the True/False list; this layout has no
            ' cycle-days, lactation-count, BCS9, breed or gain-method rows.
            ACT_SHEET.Cells(row, col).CellType = CB_TF
            ACT_SHEET.Cells(row, col).Value = CultureSpecificVal(C.Meat_Breed)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.NumAnimals
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.Age
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.DaysPreg
            ' In this branch r_nohdg locks, rather than unlocks: for lactating sheep and goats,
            ' DaysPreg, CalvingInterval, CBW and AOFC are locked, and they are editable for dry
            ' and growing types.
            If r_nohdg Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.DaysSinceCalving
            If r_locked Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.CalvingInterval
            If r_nohdg Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.CBW)
            If r_nohdg Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.AOFC
            If r_nohdg Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal1Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.MilkProduction)
            ' Days since calving and the three milk rows are gated by r_locked, which is never
            ' true here, so they always end up unlocked.
            If r_locked Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.MilkFat
            If r_locked Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.MilkProtein
            If r_locked Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ' Only the five-point BCS scale appears in this branch. The current BCS has no lock
            ' set, while the target and days-to-target rows lock for growing types.
            ACT_SHEET.Cells(row, col).Value = C.BCS5
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            ACT_SHEET.Cells(row, col).Value = C.Target_BCS5
            If r_target Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            ACT_SHEET.Cells(row, col).Value = C.DaysToReachTargetBCS
            If r_target Then
                ACT_SHEET.Cells(row, col).Locked = True
            Else
                ACT_SHEET.Cells(row, col).Locked = False
            End If
            row += 1
            ' Hair depth uses DisplayExtraSmDepth with whole numbers under metric settings and two
            ' decimals otherwise.
            If My.Settings.Metric Then
                ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            Else
                ACT_SHEET.Cells(row, col).CellType = Decimal2Cell
            End If
            ACT_SHEET.Cells(row, col).Value = DisplayExtraSmDepth(C.HairDepth)
            row += 1
            ' Clean wool goes through Display_g_OR_lbs, with whole numbers under metric settings
            ' and three decimals otherwise; it is editable only when r_wool is set.
            If My.Settings.Metric Then
                ACT_SHEET.Cells(row, col).CellType = Decimal0Cell
            Else
                ACT_SHEET.Cells(row, col).CellType = Decimal3Cell
            End If
            ACT_SHEET.Cells(row, col).Value = Display_g_OR_lbs(C.CleanWool)
            If r_wool Then
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ' Mean FBW, mature FBW and ADG are written with no lock rule and no gain-method choice
            ' in this layout.
            ACT_SHEET.Cells(row, col).CellType = Decimal1Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.MeanFBW)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal1Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.MatureFBW)
            row += 1
            ACT_SHEET.Cells(row, col).CellType = Decimal3Cell
            ACT_SHEET.Cells(row, col).Value = DisplayWeight(C.ADG)
            row += 1

            'Added water sources 
            If Farm.WaterSources.Count > 0 Then
                ACT_SHEET.Cells(row, col).CellType = CB_WS
                If C.WaterSource = "None" Or Trim(C.WaterSource) = "" Then
                    ACT_SHEET.Cells(row, col).Value = RM.GetString("None")
                Else
                    ACT_SHEET.Cells(row, col).Value = C.WaterSource
                End If
                ACT_SHEET.Cells(row, col).Locked = False
            Else
                ACT_SHEET.Cells(row, col).CellType = T_Cell1
                ACT_SHEET.Cells(row, col).Value = RM.GetString("None")
                ACT_SHEET.Cells(row, col).Locked = True
            End If
            row += 1
            ' Here the water-source row is row 22, so LastCattleRow is 22 and the sheet keeps 23
            ' rows.
            LastCattleRow = row - 1
            ACT_SHEET.Rows.Count = LastCattleRow + 1

            ACT_SHEET.Columns(0).Width = ACT_SHEET.Columns(0).GetPreferredWidth
            ACT_SHEET = Nothing

            Format_Cattle_Values()

        End If
    End Sub

#End Region

End Class

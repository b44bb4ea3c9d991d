' Fills the first sheet of the fpData grid with a single column describing one animal group. A
' group whose Species is "Cattle" gets the cattle layout, and any other group gets the sheep/goat
' layout. Each branch first builds its combo, text and date cell types and their item lists. It
' then writes the row labels and Tags down the row header, and walks the same rows again from the
' top to write the group's values and lock cells by animal type and gain method. Both passes share
' the row counter rr, so label order and value order must stay in step. Finally the sheet is
' trimmed to the rows used, LastCattleRow is set, the lower layout row is collapsed, and
' Expand_Panel and Format_Cattle_Values run.
Imports JALNENEX.Data_Access_Layer
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports JALNENEX.Cls_BovineCNCM_Report


Partial Public Class frmFarmOverview
    Inherits Form

#Region "Cattle"

    ''' <summary>
    ''' Rebuilds the whole sheet on every call. The sheet is reset first, so nothing from a
    ''' previously shown group survives; the only output is the sheet contents, LastCattleRow,
    ''' holdVal and the panel layout.
    ''' </summary>
    Public Sub SetUp_Cattle_Values(ByVal C As Cattle_Group)
        ' Only the exact string "Cattle" selects the cattle layout. Any other Species, including
        ' an empty or differently cased one, falls into the sheep/goat branch.
        If C.Species = "Cattle" Then
            'Define the Cell Types used in this sheet
            'Cattle Cell Types
            Dim AGCT As New ComboBoxCellType
            ' One cell-type instance per dropdown kind, shared by every cell that uses it. For
            ' example, the single B instance serves all three breed rows, so changing its Items
            ' changes all three.
            Dim AT As New ComboBoxCellType
            Dim BT As New ComboBoxCellType
            Dim BS As New ComboBoxCellType
            Dim B As New ComboBoxCellType
            Dim AD As New ComboBoxCellType
            Dim WS As New ComboBoxCellType
            Dim CC As New ComboBoxCellType
            Dim FS As New ComboBoxCellType
            Dim NL As New ComboBoxCellType
            Dim HC As New ComboBoxCellType
            Dim GH As New ComboBoxCellType
            Dim HTCG As New ComboBoxCellType
            Dim PS As New ComboBoxCellType
            Dim WSS As New ComboBoxCellType
            Dim WSP As New ComboBoxCellType
            Dim gt As New GeneralCellType
            Dim g1 As New TextCellType
            ' Date cells for the period start and end rows show a short date and carry a lower
            ' bound on the date that can be chosen.
            Dim DCT As New DateTimeCellType With {
                .DateTimeFormat = DateTimeFormat.ShortDate,
                .MinimumDate = #1/1/2000#
            }

            'Define the Cell Values used in the cattle portion of the sheet
            'General Cattle Cell Type Values
            Dim YNV() As String = {RM.GetString("True"), RM.GetString("False")}
            ' AGCT offers the two texts returned for the True and False keys and is used on the
            ' Scale Weight? row. MaxDrop 2 shows both entries without scrolling.
            AGCT.Items = YNV
            AGCT.MaxDrop = 2

            'Animal Type Values
            Dim ATV() As String = {RM.GetString("Lactating Dairy Cow"), RM.GetString("Lactating Beef Cow"), RM.GetString("Dry Cow"), RM.GetString("Replacement Heifer"), RM.GetString("Growing/Finishing"), RM.GetString("Dual Purpose")}
            AT.Items = ATV
            ' Six animal types with MaxDrop 5, so one entry needs a scroll in the open list.
            AT.MaxDrop = 5

            'Breed Type Values
            Dim BTV() As String = {RM.GetString("Dairy"), RM.GetString("Dairy x Beef"), RM.GetString("Beef")}
            BT.Items = BTV
            BT.MaxDrop = 3

            'Breeding System Values
            Dim BSV() As String = {RM.GetString("Straightbred"), RM.GetString("2-Way Cross"), RM.GetString("3-Way Cross")}
            BS.Items = BSV
            BS.MaxDrop = 3

            'Breed Values
            Dim BV() As String = {"-", RM.GetString("Angus"), RM.GetString("Ayrshire"), RM.GetString("Brown Swiss"), RM.GetString("Braford"), RM.GetString("Brahman"), RM.GetString("Brangus"), RM.GetString("Braunvieh"), RM.GetString("Canchin"), RM.GetString("Charolais"), RM.GetString("Chianina"), RM.GetString("Friesian"), RM.GetString("Galloway"), RM.GetString("Gelbvieh"), RM.GetString("Guernsey"), RM.GetString("Gir"), RM.GetString("Guzeratb"), RM.GetString("Hereford"), RM.GetString("Holstein"), RM.GetString("Jersey"), RM.GetString("Limousin"), RM.GetString("Longhorn"), RM.GetString("Maine Anjou"), RM.GetString("Nellore"), RM.GetString("Piedmontese"), RM.GetString("Pinzgauer"), RM.GetString("Polled Hereford"), RM.GetString("Red Poll"), RM.GetString("Sahiwalb"), RM.GetString("Salers"), RM.GetString("Santa Gertudis"), RM.GetString("Shorthorn"), RM.GetString("Simmental"), RM.GetString("South Devon"), RM.GetString("Tarentaise"), RM.GetString("Wagyu"), RM.GetString("Bonsmara")}
            ' Sorting runs after the texts are fetched, so the dropdown order follows the returned
            ' texts rather than the order written here, and the "-" entry is placed wherever the
            ' sort puts it. No MaxDrop is set for B, so the combo's default height applies.
            Array.Sort(BV)
            B.Items = BV

            'Additive/Implant Values
            Dim ADV() As String = {RM.GetString("None"), RM.GetString("Ionophore"), RM.GetString("Ionophore + Implant")}
            AD.Items = ADV
            AD.MaxDrop = 3

            'Water Source Names
            Dim WSV() As String = {RM.GetString("None")}
            WS.Items = WSV
            WS.MaxDrop = 0

            'Coat Condition
            Dim CCV() As String = {RM.GetString("Clean and Dry"), RM.GetString("Some Mud"), RM.GetString("Mud on Legs"), RM.GetString("Heavily Covered")}
            CC.Items = CCV
            CC.MaxDrop = 4

            'Panting Values
            Dim PV() As String = {RM.GetString("None"), RM.GetString("Rapid/Shallow"), RM.GetString("Open Mouth")}
            FS.Items = PV
            FS.MaxDrop = 4

            'Nutrition Level Values
            Dim NLV() As String = {RM.GetString("Level 1"), RM.GetString("Level 2")}
            NL.Items = NLV
            NL.MaxDrop = 2

            'Heat Cycle Gain Values
            Dim HCV() As String = {"Seo", "Fox", "Cannas", "Dairy NRC"}
            HC.Items = HCV
            HC.MaxDrop = 4

            'Growing Heifer Nutrition Values
            Dim GHV() As String = {RM.GetString("Protein-B3"), RM.GetString("CHO-B2")}
            GH.Items = GHV
            GH.MaxDrop = 2

            'How To Compute Gain Values
            Dim HTCGV() As String = {RM.GetString("Use Target SWG"), RM.GetString("Use Inputted ADG"), RM.GetString("Use Period In/Out")}
            HTCG.Items = HTCGV
            HTCG.MaxDrop = 3

            'How To Compute Gain Values
            Dim HTCGV2() As String = {RM.GetString("Use Inputted ADG"), RM.GetString("Use Period In/Out")}
            PS.Items = HTCGV2
            PS.MaxDrop = 2

            'How To Compute Gain Values
            Dim HTCGV3() As String = {RM.GetString("Use Target SWG"), RM.GetString("Use Inputted ADG")}
            WSS.Items = HTCGV3
            WSS.MaxDrop = 2

            'Water Source Property
            Dim Dcbt(Farm.WaterSources.Count) As String
            Dcbt(0) = RM.GetString("None")
            If Farm.WaterSources.Count > 0 Then
                For i As Int32 = 0 To Farm.WaterSources.Count - 1
                    Dcbt(i + 1) = Farm.WaterSources(i).Name
                Next
            End If
            WSP.Items = Dcbt
            ' MaxDrop is capped at three visible entries. For example, 1 source gives 2 items and
            ' MaxDrop 2, while 5 sources give 6 items but MaxDrop 3.
            If Farm.WaterSources.Count > 0 Then
                WSP.MaxDrop = Math.Min(Farm.WaterSources.Count + 1, 3)
            Else
                WSP.MaxDrop = 1
            End If

            gt.WordWrap = False

            'Setup Variables for ShowBW
            Dim ShowSBW As Boolean = My.Settings.Show_SBW_Variables
            Dim ShowFBW As Boolean = My.Settings.Show_FBW_Variables

            'Setup Fonts
            Dim f As New Font(fpData.Font, FontStyle.Regular)
            Dim fb As New Font(fpData.Font, FontStyle.Bold)

            'Get list of locations for diets for beef/dairy
            Dim locs As New List(Of String)
            For Each L As Loc In Farm.Locations
                If L.Species = "Cattle" Then
                    locs.Add(L.Name)
                End If
            Next
            Dim LocsArray() As String = locs.ToArray
            Dim LocDD As New ComboBoxCellType With {.Items = LocsArray}

            ' The form-level holdVal is cleared on every rebuild, before any cell of the new group
            ' is written.
            holdVal = Nothing

            'Setup the spreadsheet
            With fpData.Sheets(0)
                ' Reset returns the sheet to its defaults, discarding the previous group's cell
                ' types, values, locks and row Tags. The 500 rows are only working space and are
                ' cut down to the 49 rows actually filled at the end.
                .Reset()
                .Rows.Count = 500
                .Columns.Count = 1
                .RowHeader.AutoText = HeaderAutoText.Blank
                .RowHeader.DefaultStyle.Renderer = erhr
                .ColumnHeader.AutoText = HeaderAutoText.Blank
                .ColumnHeader.DefaultStyle.Renderer = ecr
                .GrayAreaBackColor = Color.White
                ' Locked cells draw their text in red, which is how the locking decisions made in
                ' the value pass become visible to the user.
                .LockForeColor = Color.Red
                .SelectionUnit = SelectionUnit.Cell
                ' rr is the running row index for both passes. The label pass leaves it one past
                ' the last label, and the value pass resets it to 0 so that each value lands
                ' beside its label.
                Dim rr As Int32 = 0 'row row/rr

                'Row Labels
                .RowHeader.Rows(rr).Label = RM.GetString("Barn/Lot") : .Rows(rr).Tag = "Location" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Recipe") : .Rows(rr).Tag = "Recipe" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Animal Type") : .Rows(rr).Tag = "Animal Type" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Number of Animals") : .Rows(rr).Tag = "Number of Animals" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Days In Cycle") : .Rows(rr).Tag = "Days In Cycle" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Age (months)") : .Rows(rr).Tag = "Age (months)" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Days Pregnant") : .Rows(rr).Tag = "Days Pregnant" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Days Since Calving") : .Rows(rr).Tag = "Days Since Calving" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Calving Interval") : .Rows(rr).Tag = "Calving Interval" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Lactation Number") : .Rows(rr).Tag = "Lactation Number" : rr += 1
                ' The Metric setting switches both the label unit and the Tag, so this row's Tag
                ' is either "Calf Birth Weight (kg)" or "Calf Birth Weight (lbs)". Any lookup by
                ' Tag has to allow for both forms, and the same holds for the milk, hair depth and
                ' weight rows.
                If My.Settings.Metric Then
                    .RowHeader.Rows(rr).Label = RM.GetString("Calf Birth Weight") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Calf Birth Weight (kg)" : rr += 1
                Else
                    .RowHeader.Rows(rr).Label = RM.GetString("Calf Birth Weight") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Calf Birth Weight (lbs)" : rr += 1
                End If
                .RowHeader.Rows(rr).Label = RM.GetString("Age of First Calving (months)") : .Rows(rr).Tag = "Age of First Calving (months)" : rr += 1
                If My.Settings.Metric Then
                    .RowHeader.Rows(rr).Label = RM.GetString("Milk Production") & " (" & RM.GetString("kg/day") & ")" : .Rows(rr).Tag = "Milk Production (kg/day)" : rr += 1
                Else
                    .RowHeader.Rows(rr).Label = RM.GetString("Milk Production") & " (" & RM.GetString("lbs/day") & ")" : .Rows(rr).Tag = "Milk Production (lbs/day)" : rr += 1
                End If
                .RowHeader.Rows(rr).Label = RM.GetString("Milk Fat") : .Rows(rr).Tag = "Milk Fat" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Milk True Protein") : .Rows(rr).Tag = "Milk True Protein" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Milk Crude Protein") : .Rows(rr).Tag = "Milk Crude Protein" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Milk Lactose") : .Rows(rr).Tag = "Milk Lactose" : rr += 1
                ' Both BCS scales get separate rows, as do both target scales. The values are
                ' written straight from BCS9/BCS5 and Target_BCS9/Target_BCS5 with no conversion
                ' between scales here.
                .RowHeader.Rows(rr).Label = RM.GetString("BCS (1-9)") : .Rows(rr).Tag = "BCS (1-9)" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("BCS (1-5)") : .Rows(rr).Tag = "BCS (1-5)" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Target BCS (1-9)") : .Rows(rr).Tag = "Target BCS (1-9)" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Target BCS (1-5)") : .Rows(rr).Tag = "Target BCS (1-5)" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Days To Reach Target BCS") : .Rows(rr).Tag = "Days To Reach Target BCS" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Breed Type") : .Rows(rr).Tag = "Breed Type" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Breeding System") : .Rows(rr).Tag = "Breeding System" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Primary Breed") : .Rows(rr).Tag = "Primary Breed" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Secondary Breed") : .Rows(rr).Tag = "Secondary Breed" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Tertiary Breed") : .Rows(rr).Tag = "Tertiary Breed" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Additive") : .Rows(rr).Tag = "Additive" : rr += 1
                If My.Settings.Metric Then
                    .RowHeader.Rows(rr).Label = RM.GetString("Hair Depth") & " (" & RM.GetString("cm") & ")" : .Rows(rr).Tag = "Hair Depth (cm)" : rr += 1
                Else
                    .RowHeader.Rows(rr).Label = RM.GetString("Hair Depth") & " (" & RM.GetString("inches") & ")" : .Rows(rr).Tag = "Hair Depth (in)" : rr += 1
                End If
                .RowHeader.Rows(rr).Label = RM.GetString("Coat Condition") : .Rows(rr).Tag = "Coat Condition" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Panting") : .Rows(rr).Tag = "Panting" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Scale Weight?") : .Rows(rr).Tag = "Scale Weight?" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("How To Compute Gain?") : .Rows(rr).Tag = "How To Compute Gain?" : rr += 1
                ' The ten-weight block is written once per unit system. The two copies differ only
                ' in unit text and Tag suffix and must keep the same row order, because the value
                ' pass writes Mean SBW, Mean FBW, Mature SBW, Mature FBW, the four period weights,
                ' Final SBW and Final FBW in that fixed order whatever the units.
                If My.Settings.Metric Then
                    .RowHeader.Rows(rr).Label = RM.GetString("Mean SBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Mean SBW (kg)"
                    ' Visibility is set on the row. With the setting off, the row stays in the
                    ' sheet at its index, so the rows after it keep their positions and the value
                    ' pass is unaffected.
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Mean FBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Mean FBW (kg)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Mature SBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Mature SBW (kg)"
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Mature FBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Mature FBW (kg)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period-In SBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Period-In SBW (kg)"
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period-Out SBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Period-Out SBW (kg)"
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period-In FBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Period-In FBW (kg)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period-Out FBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Period-Out FBW (kg)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Final SBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Final SBW (kg)"
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Final FBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Final FBW (kg)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    ' The two period date rows use underscore Tags without units, unlike the
                    ' spaced Tags on the neighbouring rows.
                    .RowHeader.Rows(rr).Label = RM.GetString("Period Start Date") : .Rows(rr).Tag = "PeriodDate_Start" : rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period End Date") : .Rows(rr).Tag = "PeriodDate_End" : rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Days In Period") : .Rows(rr).Tag = "Days In Period" : rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("ADG") & " (" & RM.GetString("kg/day") & ")" : .Rows(rr).Tag = "ADG (kg/day)" : rr += 1
                Else
                    .RowHeader.Rows(rr).Label = RM.GetString("Mean SBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Mean SBW (lbs)"
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Mean FBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Mean FBW (lbs)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Mature SBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Mature SBW (lbs)"
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Mature FBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Mature FBW (lbs)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period-In SBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Period-In SBW (lbs)"
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period-Out SBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Period-Out SBW (lbs)"
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period-In FBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Period-In FBW (lbs)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period-Out FBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Period-Out FBW (lbs)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Final SBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Final SBW (lbs)"
                    If ShowSBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Final FBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Final FBW (lbs)"
                    If ShowFBW = True Then
                        .RowHeader.Rows(rr).Visible = True
                    Else
                        .RowHeader.Rows(rr).Visible = False
                    End If
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period Start Date") : .Rows(rr).Tag = "PeriodDate_Start" : rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Period End Date") : .Rows(rr).Tag = "PeriodDate_End" : rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Days In Period") : .Rows(rr).Tag = "Days In Period" : rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("ADG") & " (" & RM.GetString("lbs/day") & ")" : .Rows(rr).Tag = "ADG (lbs/day)" : rr += 1
                End If

                ' The rows from here on are common to both unit systems. The 49th label, Water
                ' Source, is the last row filled in this branch.
                .RowHeader.Rows(rr).Label = RM.GetString("Final Body Fat") : .Rows(rr).Tag = "Final Body Fat" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Water Source") : .Rows(rr).Tag = "Water Source" : rr += 1

                ' rc stays 0 throughout: the sheet has one data column, holding the single group
                ' C.
                Dim rc As Int32 = 0 'row column/rc

                'Set Parameters Based On Group
                Dim AllowIO As Boolean
                Dim AllowR As Boolean
                Dim AllowC As Boolean
                ' Three flags decide which cells are editable. When AllowIO is True, Days
                ' Pregnant, Calving Interval, Calf Birth Weight, Age of First Calving and Scale
                ' Weight? are locked. When AllowC is False, Days Since Calving and the milk rows
                ' are locked. When AllowR is True, the target BCS rows are locked. An AnimalType
                ' that matches no Case leaves all three False. For example, Growing/Finishing sets
                ' AllowIO and AllowR True and AllowC False, so all three groups of cells end up
                ' locked.
                Select Case C.AnimalType
                    Case "Lactating Dairy Cow"
                        AllowIO = False
                        AllowR = False
                        AllowC = True
                    Case "Lactating Beef Cow"
                        AllowIO = False
                        AllowR = False
                        AllowC = True
                    Case "Dry Cow"
                        AllowIO = False
                        AllowR = False
                        AllowC = False
                    Case "Replacement Heifer"
                        AllowIO = False
                        AllowR = True
                        AllowC = False
                    Case "Growing/Finishing"
                        AllowIO = True
                        AllowR = True
                        AllowC = False
                    Case "Dual Purpose"
                        AllowIO = False
                        AllowR = False
                        AllowC = True
                End Select

                'Assign Cell Values:
                .ColumnHeader.Columns(rc).Label = C.Name
                ' The second pass starts again at row 0. Every write below must follow the label
                ' order above, or values will sit beside the wrong labels.
                rr = 0
                .Cells(rr, rc).CellType = LocDD : .Cells(rr, rc).Value = C.Location : rr += 1
                Dim recipebcb As New ButtonCellType
                recipebcb.Text = C.Recipe
                recipebcb.TwoState = False
                ' A recipe that is not blank after trimming becomes an unlocked button showing the
                ' recipe name. A blank or whitespace-only recipe becomes a locked text cell
                ' holding C.Recipe instead, so no button appears.
                If Not Trim(C.Recipe) = "" Then
                    .Cells(rr, rc).CellType = recipebcb
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).CellType = g1
                    .Cells(rr, rc).Value = C.Recipe
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                ' The combo shows CultureSpecificVal of the stored type, while every Select Case
                ' and comparison below tests the stored C.AnimalType string itself.
                .Cells(rr, rc).CellType = AT : .Cells(rr, rc).Value = CultureSpecificVal(C.AnimalType) : rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.NumAnimals : rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.DaysInCycle : rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.Age : rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.DaysPreg
                ' Days Pregnant is bold only for Replacement Heifer and Dry Cow. Its lock still
                ' follows AllowIO, so Growing/Finishing groups see it locked.
                Select Case C.AnimalType
                    Case "Replacement Heifer", "Dry Cow"
                        .Cells(rr, rc).Font = fb
                    Case Else
                        .Cells(rr, rc).Font = f
                End Select
                If AllowIO = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.DaysSinceCalving
                If AllowC = False Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.CalvingInterval
                If AllowIO = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                ' Lactation Number is derived here rather than read from the group, and its cell
                ' is always locked. An age below AOFC gives 0. Otherwise the result is 1 plus the
                ' whole number of calving intervals since first calving. For example, Age 50, AOFC
                ' 24 and CalvingInterval 13 give 1 + Floor(26 / 13) = 3, and Age 30 gives 1 +
                ' Floor(6 / 13) = 1.
                Dim LOFN As Int32
                If C.Age < C.AOFC Then
                    LOFN = 0
                Else
                    ' A zero or negative CalvingInterval yields 0, which avoids dividing by zero
                    ' and avoids a count that goes backwards.
                    If C.CalvingInterval > 0 Then
                        LOFN = CInt(1 + Math.Floor((C.Age - C.AOFC) / C.CalvingInterval))
                    Else
                        LOFN = 0
                    End If
                End If
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = LOFN : .Cells(rr, rc).Locked = True : rr += 1
                ' Birth weight passes through DisplayWeight and shows no decimals. It is locked
                ' when AllowIO is True.
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = DisplayWeight(C.CBW)
                If AllowIO = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.AOFC
                If AllowIO = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                ' Milk production, fat and true protein are bold and unlocked when AllowC is True.
                ' They are regular and locked otherwise, so dry and growing types cannot edit
                ' them.
                .Cells(rr, rc).CellType = Decimal1Cell : .Cells(rr, rc).Value = DisplayWeight(C.MilkProduction)
                If AllowC = False Then
                    .Cells(rr, rc).Locked = True
                    .Cells(rr, rc).Font = f
                Else
                    .Cells(rr, rc).Locked = False
                    .Cells(rr, rc).Font = fb
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.MilkFat
                If AllowC = False Then
                    .Cells(rr, rc).Locked = True
                    .Cells(rr, rc).Font = f
                Else
                    .Cells(rr, rc).Locked = False
                    .Cells(rr, rc).Font = fb
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.MilkProtein
                If AllowC = False Then
                    .Cells(rr, rc).Locked = True
                    .Cells(rr, rc).Font = f
                Else
                    .Cells(rr, rc).Locked = False
                    .Cells(rr, rc).Font = fb
                End If
                rr += 1
                ' Crude protein is computed from true protein rather than stored. For example,
                ' MilkProtein 3.10 shows 3.10 / 0.93 ≈ 3.33. The lock follows AllowC, but no font
                ' is set on this row or the lactose row.
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.MilkProtein / 0.93
                If AllowC = False Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.MilkLactose
                If AllowC = False Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                ' Current BCS on both scales gets no explicit Locked setting here, unlike the
                ' target rows that follow.
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.BCS9 : rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.BCS5 : rr += 1
                ' The target BCS rows and Days To Reach Target BCS are locked when AllowR is True,
                ' which happens for Replacement Heifer and Growing/Finishing.
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.Target_BCS9
                If AllowR = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.Target_BCS5
                If AllowR = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.DaysToReachTargetBCS
                If AllowR = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                ' The breed type and breeding system combos show the stored values through
                ' CultureSpecificVal. All three breed rows share the sorted B list.
                .Cells(rr, rc).CellType = BT : .Cells(rr, rc).Value = CultureSpecificVal(C.BreedType) : rr += 1
                .Cells(rr, rc).CellType = BS : .Cells(rr, rc).Value = CultureSpecificVal(C.BreedingSystem) : rr += 1
                .Cells(rr, rc).CellType = B : .Cells(rr, rc).Value = CultureSpecificVal(C.Breed_1) : rr += 1
                .Cells(rr, rc).CellType = B : .Cells(rr, rc).Value = CultureSpecificVal(C.Breed_2) : rr += 1
                .Cells(rr, rc).CellType = B : .Cells(rr, rc).Value = CultureSpecificVal(C.Breed_3) : rr += 1
                ' Additive is an editable combo for any BreedType other than "Dairy". For Dairy
                ' groups it is editable only for Replacement Heifer and Growing/Finishing. Other
                ' dairy groups see the value in a fresh locked GeneralCellType cell with no
                ' dropdown.
                If Not C.BreedType = "Dairy" Then
                    .Cells(rr, rc).CellType = AD : .Cells(rr, rc).Value = CultureSpecificVal(C.Additive) : .Cells(rr, rc).Locked = False : rr += 1
                Else
                    Select Case C.AnimalType
                        Case "Replacement Heifer", "Growing/Finishing"
                            .Cells(rr, rc).CellType = AD : .Cells(rr, rc).Value = CultureSpecificVal(C.Additive) : .Cells(rr, rc).Locked = False : rr += 1
                        Case Else
                            .Cells(rr, rc).CellType = New GeneralCellType : .Cells(rr, rc).Value = CultureSpecificVal(C.Additive) : .Cells(rr, rc).Locked = True : rr += 1
                    End Select
                End If
                ' Hair depth shows one decimal in metric and two in imperial. The value passes
                ' through DisplaySmDepth in both cases.
                If My.Settings.Metric Then
                    .Cells(rr, rc).CellType = Decimal1Cell
                Else
                    .Cells(rr, rc).CellType = Decimal2Cell
                End If
                .Cells(rr, rc).Value = DisplaySmDepth(C.HairDepth) : rr += 1
                .Cells(rr, rc).CellType = CC : .Cells(rr, rc).Value = CultureSpecificVal(C.CoatCondition) : rr += 1
                .Cells(rr, rc).CellType = FS : .Cells(rr, rc).Value = CultureSpecificVal(C.Panting) : rr += 1
                ' Scale Weight? uses the two-entry AGCT list and is locked when AllowIO is True.
                .Cells(rr, rc).CellType = AGCT : .Cells(rr, rc).Value = CultureSpecificVal(C.Scale_Weight)
                If AllowIO = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                'Can computer gain or enter average daily gain and or feed gain cost 
                Select Case C.AnimalType
                    Case "Replacement Heifer"
                        .Cells(rr, rc).CellType = HTCG : .Cells(rr, rc).Value = CultureSpecificVal(C.HowToComputeGain) : rr += 1
                    Case "Growing/Finishing"
                        .Cells(rr, rc).CellType = PS : .Cells(rr, rc).Value = CultureSpecificVal(C.HowToComputeGain) : rr += 1
                    Case Else
                        .Cells(rr, rc).CellType = WSS : .Cells(rr, rc).Value = CultureSpecificVal(C.HowToComputeGain) : rr += 1
                End Select
                ' Mean SBW and Mean FBW are always bold. They are locked when the stored method is
                ' exactly "Use Period In/Out", the one case in which the period in/out cells below
                ' are unlocked instead.
                .Cells(rr, rc).CellType = Decimal3Cell : .Cells(rr, rc).Value = DisplayWeight(C.MeanSBW) : .Cells(rr, rc).Font = fb
                If C.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal3Cell : .Cells(rr, rc).Value = DisplayWeight(C.MeanFBW) : .Cells(rr, rc).Font = fb
                If C.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                ' Mature weights show no decimals and are locked only for Growing/Finishing.
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = DisplayWeight(C.MatureSBW)
                If C.AnimalType = "Growing/Finishing" Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = DisplayWeight(C.MatureFBW)
                If C.AnimalType = "Growing/Finishing" Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                ' The four period weights are unlocked only under "Use Period In/Out" and locked
                ' under any other method. This mirrors the Mean SBW/FBW rule, so exactly one of
                ' the two sets is editable.
                .Cells(rr, rc).CellType = Decimal3Cell : .Cells(rr, rc).Value = DisplayWeight(C.PeriodInSBW)
                If C.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal3Cell : .Cells(rr, rc).Value = DisplayWeight(C.PeriodOutSBW)
                If C.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal3Cell : .Cells(rr, rc).Value = DisplayWeight(C.PeriodInFBW)
                If C.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal3Cell : .Cells(rr, rc).Value = DisplayWeight(C.PeriodOutFBW)
                If C.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                ' Final weights are editable only for Replacement Heifer and Growing/Finishing and
                ' locked for the cow and dual-purpose types.
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = DisplayWeight(C.FinalSBW)
                If C.AnimalType = "Replacement Heifer" Or C.AnimalType = "Growing/Finishing" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = DisplayWeight(C.FinalFBW)
                If C.AnimalType = "Replacement Heifer" Or C.AnimalType = "Growing/Finishing" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                ' The start date, end date and Days In Period follow the same rule as the period
                ' weights: they are editable only under "Use Period In/Out".
                .Cells(rr, rc).CellType = DCT : .Cells(rr, rc).Value = C.PeriodDate_Start
                If C.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                .Cells(rr, rc).CellType = DCT : .Cells(rr, rc).Value = C.PeriodDate_End
                If C.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.DaysInPeriod
                If C.HowToComputeGain = "Use Period In/Out" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                ' ADG is bold only for Replacement Heifer. It is editable only under "Use Inputted
                ' ADG", so with "Use Target SWG" or "Use Period In/Out" it is locked.
                .Cells(rr, rc).CellType = Decimal3Cell : .Cells(rr, rc).Value = DisplayWeight(C.ADG)
                If C.AnimalType = "Replacement Heifer" Then
                    .Cells(rr, rc).Font = fb
                Else
                    .Cells(rr, rc).Font = f
                End If
                If C.HowToComputeGain = "Use Inputted ADG" Then
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                ' Final Body Fat shows no decimals and gets no explicit Locked setting.
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.FinalBodyFat : rr += 1
                'Need to setup the water source input
                If Farm.WaterSources.Count > 0 Then
                    .Cells(rr, rc).CellType = WSP
                    If C.WaterSource = "None" Or Trim(C.WaterSource) = "" Then
                        .Cells(rr, rc).Value = RM.GetString("None")
                    Else
                        .Cells(rr, rc).Value = C.WaterSource
                    End If
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).CellType = g1
                    .Cells(rr, rc).Value = RM.GetString("None")
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1

                ' rr is one past the last value row, so LastCattleRow is the Water Source row
                ' index (48 in this branch). Setting the row count to LastCattleRow + 1 drops the
                ' unused working rows.
                LastCattleRow = rr - 1
                .Rows.Count = LastCattleRow + 1
                ' The row header is widened to 1.25 times its preferred width so the longest
                ' translated label fits with some margin.
                .RowHeader.Columns(0).Width = 1.25 * .RowHeader.Columns(0).GetPreferredWidth
                .SelectionPolicy = SelectionPolicy.Single
                ' Centring is applied over the full used range, from row 0 to the last row and
                ' across the single column.
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
                ' The data column is sized after all values are written, so its preferred width
                ' reflects the final contents.
                .Columns(0).Width = .Columns(0).GetPreferredWidth
            End With

            'Set Split Bar Location To Hide Dairy Section
            tlpMain.RowStyles(1).Height = 0
            ' Both branches end the same way: the second layout row is collapsed and
            ' tlpBottomRight hidden, then Expand_Panel and Format_Cattle_Values run on the
            ' finished, trimmed sheet.
            tlpBottomRight.Visible = False
            Expand_Panel()
            Format_Cattle_Values()
        Else
            'Define the Cell Types used in this sheet
            'Cattle Cell Types
            Dim AT As New ComboBoxCellType
            Dim BT As New ComboBoxCellType
            Dim AGCT As New ComboBoxCellType
            Dim gt As New GeneralCellType
            Dim g1 As New TextCellType
            Dim DCT As New DateTimeCellType With {
                .DateTimeFormat = DateTimeFormat.ShortDate,
                .MinimumDate = #1/1/2000#
            }

            'Define the Cell Values used in the cattle portion of the sheet
            'General Cattle Cell Type Values
            Dim YNV() As String = {RM.GetString("True"), RM.GetString("False")}
            ' The same two-entry list from the True and False keys is used, here for the Meat
            ' Breed row.
            AGCT.Items = YNV
            AGCT.MaxDrop = 2

            'Animal Type Values
            Dim ATV() As String = {RM.GetString("Lactating Sheep"), RM.GetString("Dry Sheep"), RM.GetString("Growing Sheep"), RM.GetString("Lactating Goat"), RM.GetString("Dry Goat"), RM.GetString("Growing Goat")}
            ' Six sheep and goat types with MaxDrop 5, so one entry needs a scroll in the open
            ' list.
            AT.Items = ATV
            AT.MaxDrop = 5

            'Water Source Names
            Dim WSV(Farm.WaterSources.Count) As String
            WSV(0) = RM.GetString("None")
            If Farm.WaterSources.Count > 0 Then
                For i As Int32 = 0 To Farm.WaterSources.Count - 1
                    WSV(i + 1) = Farm.WaterSources(i).Name
                Next
            End If
            BT.Items = WSV
            If Farm.WaterSources.Count > 0 Then
                BT.MaxDrop = Math.Min(Farm.WaterSources.Count + 1, 3)
            Else
                BT.MaxDrop = 1
            End If

            gt.WordWrap = False

            'Setup Variables for ShowBW
            Dim ShowSBW As Boolean = My.Settings.Show_SBW_Variables
            Dim ShowFBW As Boolean = My.Settings.Show_FBW_Variables

            'Setup Fonts
            Dim f As New Font(fpData.Font, FontStyle.Regular)
            Dim fb As New Font(fpData.Font, FontStyle.Bold)

            ' Only locations whose Species is exactly "SheepGoat" feed the Barn/Lot dropdown.
            ' Cattle locations are excluded here, just as sheep/goat ones are excluded in the
            ' cattle branch.
            Dim locs As New List(Of String)
            For Each L As Loc In Farm.Locations
                If L.Species = "SheepGoat" Then
                    locs.Add(L.Name)
                End If
            Next
            Dim LocsArray() As String = locs.ToArray
            Dim LocDD As New ComboBoxCellType With {.Items = LocsArray}

            holdVal = Nothing

            'Setup the spreadsheet
            With fpData.Sheets(0)
                ' The same reset and 500-row working area as the cattle branch. Only 23 rows are
                ' filled before trimming.
                .Reset()
                .Rows.Count = 500
                .Columns.Count = 1
                .RowHeader.AutoText = HeaderAutoText.Blank
                .RowHeader.DefaultStyle.Renderer = erhr
                .ColumnHeader.AutoText = HeaderAutoText.Blank
                .ColumnHeader.DefaultStyle.Renderer = ecr
                .GrayAreaBackColor = Color.White
                .LockForeColor = Color.Red
                .SelectionUnit = SelectionUnit.Cell
                Dim rr As Int32 = 0 'row row/rr

                'Row Labels
                .RowHeader.Rows(rr).Label = RM.GetString("Barn/Lot") : .Rows(rr).Tag = "Location" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Recipe") : .Rows(rr).Tag = "Recipe" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Animal Type") : .Rows(rr).Tag = "Animal Type" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Meat Breed") : .Rows(rr).Tag = "Meat_Breed" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Number of Animals") : .Rows(rr).Tag = "Number of Animals" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Age (months)") : .Rows(rr).Tag = "Age (months)" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Days Pregnant") : .Rows(rr).Tag = "Days Pregnant" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Days In Milk") : .Rows(rr).Tag = "Days Since Calving" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Birthing Interval") & " (" & RM.GetString("months_") & ")" : .Rows(rr).Tag = "Calving Interval" : rr += 1
                If My.Settings.Metric Then
                    .RowHeader.Rows(rr).Label = RM.GetString("Total Litter Birth Weight") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Calf Birth Weight (kg)" : rr += 1
                Else
                    .RowHeader.Rows(rr).Label = RM.GetString("Total Litter Birth Weight") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Calf Birth Weight (lbs)" : rr += 1
                End If
                .RowHeader.Rows(rr).Label = RM.GetString("Age at First Birthing") & " (" & RM.GetString("months_") & ")" : .Rows(rr).Tag = "Age of First Calving (months)" : rr += 1
                If My.Settings.Metric Then
                    .RowHeader.Rows(rr).Label = RM.GetString("Milk Yield") & " (" & RM.GetString("kg/day") & ")" : .Rows(rr).Tag = "Milk Production (kg/day)" : rr += 1
                Else
                    .RowHeader.Rows(rr).Label = RM.GetString("Milk Yield") & " (" & RM.GetString("lbs/day") & ")" : .Rows(rr).Tag = "Milk Production (lbs/day)" : rr += 1
                End If
                .RowHeader.Rows(rr).Label = RM.GetString("Milk Fat") : .Rows(rr).Tag = "Milk Fat" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Milk True Protein") : .Rows(rr).Tag = "Milk True Protein" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("BCS (1-5)") : .Rows(rr).Tag = "BCS (1-5)" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Target BCS (1-5)") : .Rows(rr).Tag = "Target BCS (1-5)" : rr += 1
                .RowHeader.Rows(rr).Label = RM.GetString("Days To Change BCS") : .Rows(rr).Tag = "Days To Reach Target BCS" : rr += 1
                If My.Settings.Metric Then
                    ' In metric the depth Tag ends in "(mm)", not the "(cm)" used by the cattle
                    ' layout. In imperial both layouts use "Hair Depth (in)".
                    .RowHeader.Rows(rr).Label = RM.GetString("Wool/Hair Depth") & " (" & RM.GetString("mm") & ")" : .Rows(rr).Tag = "Hair Depth (mm)" : rr += 1
                Else
                    .RowHeader.Rows(rr).Label = RM.GetString("Wool/Hair Depth") & " (" & RM.GetString("inches") & ")" : .Rows(rr).Tag = "Hair Depth (in)" : rr += 1
                End If
                If My.Settings.Metric Then
                    .RowHeader.Rows(rr).Label = RM.GetString("Clean Wool") & " (" & RM.GetString("g/yr") & ")" : .Rows(rr).Tag = "Clean Wool (g/yr)" : rr += 1
                Else
                    .RowHeader.Rows(rr).Label = RM.GetString("Clean Wool") & " (" & RM.GetString("lbs/yr") & ")" : .Rows(rr).Tag = "Clean Wool (lbs/yr)" : rr += 1
                End If
                ' This layout has only three weight rows and no SBW rows. Unlike the cattle block,
                ' nothing here changes row visibility from ShowSBW or ShowFBW.
                If My.Settings.Metric Then
                    .RowHeader.Rows(rr).Label = RM.GetString("FBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Mean FBW (kg)"
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Mature FBW") & " (" & RM.GetString("kg") & ")" : .Rows(rr).Tag = "Mature FBW (kg)"
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("ADG") & " (" & RM.GetString("kg/day") & ")" : .Rows(rr).Tag = "ADG (kg/day)"
                    rr += 1
                Else
                    .RowHeader.Rows(rr).Label = RM.GetString("FBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Mean FBW (lbs)"
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("Mature FBW") & " (" & RM.GetString("lbs") & ")" : .Rows(rr).Tag = "Mature FBW (lbs)"
                    rr += 1
                    .RowHeader.Rows(rr).Label = RM.GetString("ADG") & " (" & RM.GetString("lbs/day") & ")" : .Rows(rr).Tag = "ADG (lbs/day)"
                    rr += 1
                End If
                .RowHeader.Rows(rr).Label = RM.GetString("Water Source") : .Rows(rr).Tag = "Water Source" : rr += 1

                Dim rc As Int32 = 0 'row column/rc

                'Set Parameters Based On Group
                Dim AllowIO As Boolean
                Dim AllowR As Boolean
                ' When AllowIO is True, which happens for the Growing types, Days Pregnant,
                ' Birthing Interval, litter birth weight and age at first birthing are locked.
                ' When AllowR is False, Days In Milk and the three milk rows are locked, so only
                ' Lactating types can edit them. An unlisted type leaves both False.
                Select Case C.AnimalType
                    Case "Lactating Sheep", "Lactating Goat"
                        AllowIO = False
                        AllowR = True
                    Case "Dry Sheep", "Dry Goat"
                        AllowIO = False
                        AllowR = False
                    Case "Growing Sheep", "Growing Goat"
                        AllowIO = True
                        AllowR = False
                End Select
                ' The local Meat_Breed is True for the three sheep types and False for everything
                ' else. It only decides whether Clean Wool is editable and is separate from
                ' C.Meat_Breed, which is displayed on the Meat Breed row.
                Dim Meat_Breed As Boolean
                Select Case C.AnimalType
                    Case "Lactating Sheep", "Dry Sheep", "Growing Sheep"
                        Meat_Breed = True
                    Case Else
                        Meat_Breed = False
                End Select

                'Assign Cell Values:
                .ColumnHeader.Columns(rc).Label = C.Name
                rr = 0
                .Cells(rr, rc).CellType = LocDD : .Cells(rr, rc).Value = C.Location : rr += 1
                Dim recipebcb As New ButtonCellType
                recipebcb.Text = C.Recipe
                recipebcb.TwoState = False
                If Not Trim(C.Recipe) = "" Then
                    .Cells(rr, rc).CellType = recipebcb
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).CellType = g1
                    .Cells(rr, rc).Value = C.Recipe
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1
                .Cells(rr, rc).CellType = AT : .Cells(rr, rc).Value = CultureSpecificVal(C.AnimalType) : rr += 1
                ' The Meat Breed row shows C.Meat_Breed through CultureSpecificVal in the
                ' True/False combo and is never locked here.
                .Cells(rr, rc).CellType = AGCT : .Cells(rr, rc).Value = CultureSpecificVal(C.Meat_Breed) : rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.NumAnimals : rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.Age : rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.DaysPreg
                If AllowIO = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.DaysSinceCalving
                If AllowR = False Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.CalvingInterval
                If AllowIO = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = DisplayWeight(C.CBW)
                If AllowIO = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.AOFC
                If AllowIO = True Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal1Cell : .Cells(rr, rc).Value = DisplayWeight(C.MilkProduction)
                If AllowR = False Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.MilkFat
                If AllowR = False Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.MilkProtein
                If AllowR = False Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                ' Only the 1-5 BCS scale appears in this layout. BCS, target BCS and days to
                ' change get no explicit Locked setting.
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.BCS5 : rr += 1
                .Cells(rr, rc).CellType = Decimal2Cell : .Cells(rr, rc).Value = C.Target_BCS5 : rr += 1
                .Cells(rr, rc).CellType = Decimal0Cell : .Cells(rr, rc).Value = C.DaysToReachTargetBCS : rr += 1
                ' Depth shows no decimals in metric and two in imperial. It passes through
                ' DisplayExtraSmDepth rather than the DisplaySmDepth used for cattle.
                If My.Settings.Metric Then
                    .Cells(rr, rc).CellType = Decimal0Cell
                Else
                    .Cells(rr, rc).CellType = Decimal2Cell
                End If
                .Cells(rr, rc).Value = DisplayExtraSmDepth(C.HairDepth) : rr += 1
                ' Clean wool shows no decimals in metric and three in imperial. It is locked
                ' unless the local Meat_Breed is True, so goat groups cannot edit it.
                If My.Settings.Metric Then
                    .Cells(rr, rc).CellType = Decimal0Cell
                Else
                    .Cells(rr, rc).CellType = Decimal3Cell
                End If
                .Cells(rr, rc).Value = Display_g_OR_lbs(C.CleanWool)
                If Meat_Breed = False Then
                    .Cells(rr, rc).Locked = True
                Else
                    .Cells(rr, rc).Locked = False
                End If
                rr += 1
                ' FBW, Mature FBW and ADG are written without any lock or font setting. There is
                ' no gain-method choice in this layout to control them.
                .Cells(rr, rc).CellType = Decimal1Cell : .Cells(rr, rc).Value = DisplayWeight(C.MeanFBW) : rr += 1
                .Cells(rr, rc).CellType = Decimal1Cell : .Cells(rr, rc).Value = DisplayWeight(C.MatureFBW) : rr += 1
                .Cells(rr, rc).CellType = Decimal3Cell : .Cells(rr, rc).Value = DisplayWeight(C.ADG) : rr += 1

                ' The water source follows the same rule as the cattle branch, using BT as the
                ' combo. A stored "None" or blank value shows the "None" text, and with no farm
                ' sources the row is a locked text cell.
                If Farm.WaterSources.Count > 0 Then
                    .Cells(rr, rc).CellType = BT
                    If C.WaterSource = "None" Or Trim(C.WaterSource) = "" Then
                        .Cells(rr, rc).Value = RM.GetString("None")
                    Else
                        .Cells(rr, rc).Value = C.WaterSource
                    End If
                    .Cells(rr, rc).Locked = False
                Else
                    .Cells(rr, rc).CellType = g1
                    .Cells(rr, rc).Value = RM.GetString("None")
                    .Cells(rr, rc).Locked = True
                End If
                rr += 1

                ' LastCattleRow becomes 22 here, the Water Source row of the 23-row sheep/goat
                ' layout, and the sheet is trimmed to those rows.
                LastCattleRow = rr - 1
                .Rows.Count = LastCattleRow + 1
                .RowHeader.Columns(0).Width = 1.25 * .RowHeader.Columns(0).GetPreferredWidth
                .SelectionPolicy = SelectionPolicy.Single
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
                .Columns(0).Width = .Columns(0).GetPreferredWidth
            End With

            'Set Split Bar Location To Hide Dairy Section
            tlpMain.RowStyles(1).Height = 0
            ' The same closing sequence as the cattle branch: the lower layout row is collapsed,
            ' then Expand_Panel and Format_Cattle_Values run on the finished sheet.
            tlpBottomRight.Visible = False
            Expand_Panel()
            Format_Cattle_Values()
        End If

    End Sub

#End Region

End Class

' Checks single numeric inputs for sheep and goat records against ranges that depend on the animal
' type, and rebuilds the water-source drop-down used in the spreadsheet. Cattle_Value_Eval first
' calls SetMinMaxValues to load the limit fields for the given type. It then compares the value
' with the pair that matches the variable name and returns either "OK" or a localized two-line
' message. The limits live in form fields shared by every check, so each check must reload them
' for its own type before comparing. WaterSource_Added turns Farm.WaterSources into the combo list
' and applies it to the water-source row of every sheet in fpSheepGoats.
Imports FarPoint.Win.Spread

Partial Public Class frmSheepGoats
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inclusive lower and upper limits, filled by SetMinMaxValues and read by Cattle_Value_Eval.
    ''' They always hold the values of whichever animal type was loaded last. Value is compared with
    ''' them directly, with no unit conversion.
    ''' </summary>
    Private Age_MIN As Single
    Private Age_MAX As Single
    ''' <summary>
    ''' The day limits are Integer, so the message formats them with "0". The Single value being
    ''' checked is still compared exactly, so 147.5 days fails a maximum of 147.
    ''' </summary>
    Private DaysPreg_MIN As Integer
    Private DaysPreg_MAX As Integer
    Private DaysInMilk_MIN As Integer
    Private DaysInMilk_MAX As Integer
    Private LBW_MIN As Single
    Private LBW_MAX As Single
    Private MilkProduction_MIN As Single
    Private MilkProduction_MAX As Single
    Private MilkFat_MIN As Single
    Private MilkFat_MAX As Single
    Private MilkProtein_MIN As Single
    Private MilkProtein_MAX As Single
    Private MeanFBW_MIN As Single
    Private MeanFBW_MAX As Single
    Private MatureFBW_MIN As Single
    Private MatureFBW_MAX As Single
    ''' <summary>
    ''' Item list for the cboWaterSources combo, rebuilt on each WaterSource_Added call. Slot 0 is
    ''' always the localized "None" entry and farm source names follow from slot 1.
    ''' </summary>
    Dim cboWaterSourcesStr() As String

    ''' <summary>
    ''' Returns "OK" when Value lies inside the inclusive range for Variable, or when Variable
    ''' matches no case. Otherwise it returns a message with the variable name on the first line and
    ''' the allowed range on the second. AT sets the limits and, for age only, also picks a special
    ''' lower bound.
    ''' </summary>
    Public Function Cattle_Value_Eval(ByVal AT As String, ByVal Variable As String, ByVal Value As Single) As String
        ' The success result is set first, so a value in range and an unrecognized variable name
        ' both fall through to "OK".
        Cattle_Value_Eval = "OK"
        ' This must run before the Select because the limits are shared fields. An AT that
        ' SetMinMaxValues does not match leaves the previous type's limits in place.
        Call SetMinMaxValues(AT)
        Select Case Variable
            Case "Number of Animals"
                If Value < NumAnimals_MIN Or Value > NumAnimals_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Number of Animals") & vbCrLf
                    ' Limits are formatted with "0" here, so any fractional limit appears rounded
                    ' in the message.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(NumAnimals_MIN, "0") & " - " & Format$(NumAnimals_MAX, "0") & "."
                    Exit Function
                End If
            Case "Age (months)"
                Dim LowerLimit As Single

                Select Case AT
                    ' These two types override the lower bound with 0.1. Neither is a case in
                    ' SetMinMaxValues, so Age_MAX is whatever the last matched type left.
                    Case "Replacement Heifer", "Growing/Finishing"
                        LowerLimit = 0.1
                    Case Else
                        LowerLimit = Age_MIN
                End Select

                ' Example: AT "Lactating Sheep" with Value 10 gives 10 < 12, so the result is the
                ' invalid message with the range "12.00 - 240.00". For "Growing Sheep" a Value of
                ' 0 passes because Age_MIN is 0.
                If Value < LowerLimit Or Value > Age_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Age") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(LowerLimit, "0.00") & " - " & Format$(Age_MAX, "0.00") & " " & RM.GetString("months_") & "."
                    Exit Function
                End If
            Case "Days Pregnant"
                If Value < DaysPreg_MIN Or Value > DaysPreg_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days Pregnant") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(DaysPreg_MIN, "0") & " - " & Format$(DaysPreg_MAX, "0") & " " & RM.GetString("^^days") & "."
                    Exit Function
                End If
            Case "Days Since Calving"
                ' The "Days Since Calving" input is checked against the DaysInMilk limits (0 to
                ' 730 for every loaded type) and reported under the "Days in Milk" label.
                If Value < DaysInMilk_MIN Or Value > DaysInMilk_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days in Milk") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(DaysInMilk_MIN, "0") & " - " & Format$(DaysInMilk_MAX, "0") & " " & RM.GetString("^^days") & "."
                    Exit Function
                End If
            Case "Calving Interval"
                If Value < CalvingInt_MIN Or Value > CalvingInt_MAX Then
                    ' The message labels this check "Birthing Interval" in months, not "Calving
                    ' Interval".
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Birthing Interval") & " (" & RM.GetString("months_") & ")" & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(CalvingInt_MIN, "0") & " - " & Format$(CalvingInt_MAX, "0") & " " & RM.GetString("months_") & "."
                    Exit Function
                End If
            Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)"
                ' Both unit variants share one case. Value is compared with the limits as stored,
                ' while the message passes the limits through DisplayWeight and picks the kg or
                ' lbs label from My.Settings.Metric.
                If Value < LBW_MIN Or Value > LBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Calf Birth Weight") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(DisplayWeight(LBW_MIN), "0") & " - " & Format$(DisplayWeight(LBW_MAX), "0") & " "
                    If My.Settings.Metric = True Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                    Exit Function
                End If
            Case "Age of First Calving (months)"
                If Value < AOFC_MIN Or Value > AOFC_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Age at First Birthing") & " (" & RM.GetString("months_") & ")" & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(AOFC_MIN, "0") & " - " & Format$(AOFC_MAX, "0") & " " & RM.GetString("months_") & "."
                    Exit Function
                End If
            Case "Milk Production (kg/day)", "Milk Production (lbs/day)"
                ' For Growing Sheep, Dry Goat and Growing Goat both limits are 0, so only 0
                ' passes. For Lactating Goat the minimum is 1, so 0 fails.
                If Value < MilkProduction_MIN Or Value > MilkProduction_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Production") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(DisplayWeight(MilkProduction_MIN), "0.0") & " - " & Format$(DisplayWeight(MilkProduction_MAX), "0.0") & " "
                    If My.Settings.Metric = True Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg/day") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs/day") & "."
                    End If
                    Exit Function
                End If
            Case "Milk Fat"
                If Value < MilkFat_MIN Or Value > MilkFat_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Fat") & vbCrLf
                    ' The percent sign is appended as a literal and is not localized. The limits
                    ' are shown with two decimals.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(MilkFat_MIN, "0.00") & " - " & Format$(MilkFat_MAX, "0.00") & "%."
                    Exit Function
                End If
            Case "Milk True Protein"
                If Value < MilkProtein_MIN Or Value > MilkProtein_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk True Protein") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(MilkProtein_MIN, "0.00") & " - " & Format$(MilkProtein_MAX, "0.00") & "%."
                    Exit Function
                End If
            Case "BCS (1-5)"
                If Value < BCS5_MIN Or Value > BCS5_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("BCS (1-5)") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(BCS5_MIN, "0.00") & " - " & Format$(BCS5_MAX, "0.00") & "."
                    Exit Function
                End If
            Case "Target BCS (1-5)"
                If Value < Target_BCS5_MIN Or Value > Target_BCS5_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Target BCS (1-5)") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(Target_BCS5_MIN, "0.00") & " - " & Format$(Target_BCS5_MAX, "0.00") & "."
                    Exit Function
                End If
            Case "Days To Reach Target BCS"
                If Value < DaysToReachTargetBCS_MIN Or Value > DaysToReachTargetBCS_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days To Reach Target BCS") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(DaysToReachTargetBCS_MIN, "0") & " - " & Format$(DaysToReachTargetBCS_MAX, "0") & "."
                    Exit Function
                End If
            Case "Hair Depth (mm)", "Hair Depth (in)"
                ' Hair depth limits go through DisplayExtraSmDepth rather than DisplayWeight, with
                ' two decimals and an mm or in label.
                If Value < HairDepth_MIN Or Value > HairDepth_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Hair Depth") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(DisplayExtraSmDepth(HairDepth_MIN), "0.00") & " - " & Format$(DisplayExtraSmDepth(HairDepth_MAX), "0.00") & " "
                    If My.Settings.Metric = True Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("mm") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("in") & "."
                    End If
                    Exit Function
                End If
            Case "Clean Wool (g/yr)", "Clean Wool (lbs/yr)"
                ' CleanWool limits are not assigned by SetMinMaxValues, so this range does not
                ' change with AT. The limits are shown through Display_g_OR_lbs with a g/yr or
                ' lbs/yr label.
                If Value < CleanWool_MIN Or Value > CleanWool_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Clean Wool") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(Display_g_OR_lbs(CleanWool_MIN), "0.00") & " - " & Format$(Display_g_OR_lbs(CleanWool_MAX), "0.00") & " "
                    If My.Settings.Metric = True Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("g/yr") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs/yr") & "."
                    End If
                    Exit Function
                End If
            Case "Mean FBW (kg)", "Mean FBW (lbs)"
                If Value < MeanFBW_MIN Or Value > MeanFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mean FBW") & vbCrLf
                    ' Body-weight limits are shown with three decimals. For the sheep and goat
                    ' types loaded here the range is 25 to 200, or 1 to 200 for Mean FBW of
                    ' growing animals.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(DisplayWeight(MeanFBW_MIN), "0.000") & " - " & Format$(DisplayWeight(MeanFBW_MAX), "0.000") & " "
                    If My.Settings.Metric = True Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                    Exit Function
                End If
            Case "Mature FBW (kg)", "Mature FBW (lbs)"
                If Value < MatureFBW_MIN Or Value > MatureFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mature FBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(DisplayWeight(MatureFBW_MIN), "0.000") & " - " & Format$(DisplayWeight(MatureFBW_MAX), "0.000") & " "
                    If My.Settings.Metric = True Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                    Exit Function
                End If
            Case "ADG (kg/day)", "ADG (lbs/day)"
                ' ADG_MIN and ADG_MAX are 0 and 2 for every animal type handled by
                ' SetMinMaxValues.
                If Value < ADG_MIN Or Value > ADG_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("ADG") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format$(DisplayWeight(ADG_MIN), "0.000") & " - " & Format$(DisplayWeight(ADG_MAX), "0.000") & " "
                    If My.Settings.Metric = True Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg/day") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs/day") & "."
                    End If
                    Exit Function
                End If
        End Select
    End Function
    ''' <summary>
    ''' Assigns every limit pair for one exact animal-type string. There is no Case Else, so any
    ''' other string assigns nothing and each field keeps its earlier value, or its default if no
    ''' type has been loaded yet.
    ''' </summary>
    Public Sub SetMinMaxValues(ByVal AnimalType As String)
        Select Case AnimalType
            'Sheep
            Case "Lactating Sheep"
                ' Lactating sheep must be at least 12 months old. Pregnancy runs up to 147 days,
                ' against 150 for goats.
                Age_MIN = 12
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 147
                DaysInMilk_MIN = 0
                DaysInMilk_MAX = 730
                LBW_MIN = 0
                LBW_MAX = 20
                MilkProduction_MIN = 0
                MilkProduction_MAX = 10
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MeanFBW_MIN = 25
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
            Case "Dry Sheep"
                ' Dry sheep have a higher minimum age (18) than lactating sheep (12). All other
                ' limits match the lactating sheep case.
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 147
                DaysInMilk_MIN = 0
                DaysInMilk_MAX = 730
                LBW_MIN = 0
                LBW_MAX = 20
                MilkProduction_MIN = 0
                MilkProduction_MAX = 10
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MeanFBW_MIN = 25
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
            Case "Growing Sheep"
                ' Growing sheep allow age 0 and a Mean FBW down to 1. All three milk ranges
                ' collapse to 0, so any nonzero milk entry is rejected.
                Age_MIN = 0
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 147
                DaysInMilk_MIN = 0
                DaysInMilk_MAX = 730
                LBW_MIN = 0
                LBW_MAX = 20
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 0
                MilkProtein_MIN = 0
                MilkProtein_MAX = 0
                MeanFBW_MIN = 1
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
                'Goats 
            Case "Lactating Goat"
                ' Goat pregnancy allows up to 150 days. Lactating goats cap milk fat at 5% and
                ' true protein at 4%, against 10% for sheep.
                Age_MIN = 12
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 150
                DaysInMilk_MIN = 0
                DaysInMilk_MAX = 730
                LBW_MIN = 0
                LBW_MAX = 20
                ' Lactating goats are the only type here with a nonzero minimum milk production.
                MilkProduction_MIN = 1
                MilkProduction_MAX = 10
                MilkFat_MIN = 0
                MilkFat_MAX = 5
                MilkProtein_MIN = 0
                MilkProtein_MAX = 4
                MeanFBW_MIN = 25
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
            Case "Dry Goat"
                Age_MIN = 12
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 150
                DaysInMilk_MIN = 0
                DaysInMilk_MAX = 730
                LBW_MIN = 0
                LBW_MAX = 20
                ' Dry goats accept only 0 milk production, but milk fat and protein keep their 0
                ' to 5 and 0 to 4 ranges.
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 5
                MilkProtein_MIN = 0
                MilkProtein_MAX = 4
                MeanFBW_MIN = 25
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
            Case "Growing Goat"
                ' Growing goats need an age of at least 1 month, while growing sheep accept 0.
                ' Their milk ranges also collapse to 0.
                Age_MIN = 1
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 150
                DaysInMilk_MIN = 0
                DaysInMilk_MAX = 730
                LBW_MIN = 0
                LBW_MAX = 20
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 0
                MilkProtein_MIN = 0
                MilkProtein_MAX = 0
                MeanFBW_MIN = 1
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
        End Select
    End Sub
    ''' <summary>
    ''' Rebuilds the water-source choices from Farm.WaterSources and re-applies them to every sheet.
    ''' With no sources, each water-source cell becomes a locked text cell that reads "None".
    ''' </summary>
    Sub WaterSource_Added()
        ' The array is one slot longer than the source count to leave room for "None". Example: 2
        ' sources give indices 0 to 2, while 0 sources give a single-slot array holding only
        ' "None".
        ReDim cboWaterSourcesStr(0 To Farm.WaterSources.Count)
        cboWaterSourcesStr(0) = RM.GetString("None")

        If Farm.WaterSources.Count > 0 Then
            For ctr = 0 To Farm.WaterSources.Count - 1
                cboWaterSourcesStr(ctr + 1) = Farm.WaterSources(ctr).Name
            Next
        End If
        cboWaterSources.Items = cboWaterSourcesStr
        ' This caps the visible drop-down rows at 3 and counts the "None" entry. Example: 1 source
        ' gives 2 rows, 5 sources give 3 rows, and no sources give 1 row.
        If Farm.WaterSources.Count > 0 Then cboWaterSources.MaxDrop = Math.Min(Farm.WaterSources.Count + 1, 3) Else cboWaterSources.MaxDrop = 1

        ' Each sheet is handled on its own. SelectedRow is reset to -1 for each one, so a sheet
        ' without a tagged row is left unchanged.
        For SheetCtr As Integer = 0 To fpSheepGoats.Sheets.Count - 1
            Dim SelectedRow As Integer = -1
            With fpSheepGoats.Sheets(SheetCtr)
                For RowCtr As Integer = 0 To .Rows.Count - 1
                    ' Only the first row tagged "Water Source" on a sheet is updated. The search
                    ' stops there.
                    If .Rows(RowCtr).Tag = "Water Source" Then
                        SelectedRow = RowCtr
                        Exit For
                    End If
                Next
                If SelectedRow >= 0 Then
                    For ColumnCtr As Integer = 0 To .Columns.Count - 1
                        ' Columns whose header label is blank or only spaces are skipped and keep
                        ' their current cell type.
                        If Trim(.ColumnHeader.Columns(ColumnCtr).Label) <> "" Then
                            ' The current text is read before the cell type is swapped and then
                            ' written back as the value, so an existing selection carries over
                            ' into the combo cell.
                            Dim CellTxt As String = .Cells(SelectedRow, ColumnCtr).Text
                            If Farm.WaterSources.Count > 0 Then
                                ' Every updated cell is assigned the one cboWaterSources cell
                                ' type, so the Items and MaxDrop set above apply to all of them.
                                .Cells(SelectedRow, ColumnCtr).CellType = cboWaterSources
                                .Cells(SelectedRow, ColumnCtr).Value = CellTxt
                                .Cells(SelectedRow, ColumnCtr).Locked = False
                            Else
                                ' With no sources, the cell reverts to the text cell type, shows
                                ' "None" and is locked so it cannot be edited.
                                .Cells(SelectedRow, ColumnCtr).CellType = txtCell
                                .Cells(SelectedRow, ColumnCtr).Value = RM.GetString("None")
                                .Cells(SelectedRow, ColumnCtr).Locked = True
                            End If
                        End If
                    Next
                End If
            End With
        Next
    End Sub
End Class

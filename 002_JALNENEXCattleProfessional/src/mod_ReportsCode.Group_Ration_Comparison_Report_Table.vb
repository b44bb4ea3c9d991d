' Builds a side-by-side comparison table of feeding groups for a C1 print report: column 0 holds
' the row labels and each further column holds one group's figures. LocationNames and CattleNames
' are parallel lists, so item i of each together identifies the group in column i+1. Each group is
' reloaded from the farm database, its ration is rebuilt, and each metric is computed with a guard
' against a zero denominator before being written as text. The table is then sized, aligned, given
' fixed row heights and grid lines, while GrpRationReport.ProgressBar is advanced at each stage.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports VB = Microsoft.VisualBasic
Imports C1.C1Preview
Imports C1.C1Report
Imports System.Drawing.Drawing2D
Imports System.Math

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Returns a RenderTable with one row per metric and one column per group plus the label
    ''' column; the caller is responsible for placing it in a document.
    ''' </summary>
    Public Function Group_Ration_Comparison_Report_Table(ByRef Doc As C1PrintDocument, ByVal LocationNames As ArrayList, ByVal CattleNames As ArrayList) As RenderTable

        ' RenderTable cells are created on demand as Cells(row, col) is written, so the table
        ' grows to 37 rows by CattleNames.Count + 1 columns.
        Dim To_Return As New RenderTable
        Dim aCattle As clsCattle
        Dim aRation As clsRation
        ' The order of RowHead fixes the row order. RowNums must receive its values in exactly the
        ' same order and number, because the write loop reads RowNums by the same index as
        ' RowHead.
        Dim RowHead As New ArrayList
        Dim RowNums As ArrayList

        'Header Row
        RowHead.Add(RM.GetString("Group"))
        RowHead.Add(RM.GetString("Barn/Lot"))
        RowHead.Add(RM.GetString("Ration"))
        ' Every increment in this function adds to the bar's Value. A WinForms ProgressBar throws
        ' when Value passes Maximum, so Maximum must cover the full path: 12 here, 25 per group, 2
        ' per column and 5 at the end. For 2 groups that is 12 + 50 + 6 + 5 = 73.
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("Inputted DMI"))
        RowHead.Add(RM.GetString("Predicted DMI"))
        RowHead.Add(RM.GetString("Inputted/Predicted DMI"))
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("ME") & " (" & RM.GetString("% Rqd") & ")")
        RowHead.Add(RM.GetString("MP") & " (" & RM.GetString("% Rqd") & ")")
        RowHead.Add(RM.GetString("Inputted Milk"))
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("ME Allowable Milk"))
        RowHead.Add(RM.GetString("MP Allowable Milk"))
        RowHead.Add(RM.GetString("ME Allowable Milk/DMI"))
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("MP Allowable Milk/DMI"))
        RowHead.Add(RM.GetString("ME Allowable Gain"))
        RowHead.Add(RM.GetString("MP Allowable Gain"))
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("DMI/ME Allowable Gain"))
        RowHead.Add(RM.GetString("DMI/MP Allowable Gain"))
        RowHead.Add(RM.GetString("Diet CP") & " (" & RM.GetString("%DM") & ")")
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("Diet RUP") & " (" & RM.GetString("%DM") & ")")
        RowHead.Add(RM.GetString("Forage NDF") & " (" & RM.GetString("%DM") & ")")
        RowHead.Add(RM.GetString("Forage NDF") & " (" & RM.GetString("%BW") & ")")
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("Forage NDF") & " (" & RM.GetString("%NDF") & ")")
        RowHead.Add(RM.GetString("aNDFom") & " (" & RM.GetString("%BW") & ")")
        RowHead.Add(RM.GetString("Bacterial MP (% Total MP)"))
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("EE") & " (" & RM.GetString("%DM") & ")")
        RowHead.Add(RM.GetString("peNDF") & " (" & RM.GetString("%DM") & ")")
        RowHead.Add(RM.GetString("aNDFom") & " (" & RM.GetString("%DM") & ")")
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("Peptide") & " (" & RM.GetString("% Rqd") & ")")
        RowHead.Add(RM.GetString("NH3") & " (" & RM.GetString("% Rqd") & ")")
        RowHead.Add(RM.GetString("MET") & " (" & RM.GetString("% Rqd") & ")")
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("LYS") & " (" & RM.GetString("% Rqd") & ")")
        RowHead.Add(RM.GetString("Ca") & " (" & RM.GetString("% Rqd") & ")")
        RowHead.Add(RM.GetString("P") & " (" & RM.GetString("% Rqd") & ")")
        GrpRationReport.ProgressBar.Value += 1
        RowHead.Add(RM.GetString("Ca Balance") & " " & RM.GetString("(g/day)"))
        RowHead.Add(RM.GetString("P Balance") & " " & RM.GetString("(g/day)"))
        RowHead.Add(RM.GetString("IOFC") & "  (" & My.Settings.CurrencyUnits & RM.GetString("/hd") & ")")
        RowHead.Add(RM.GetString("Purchased Feed Cost"))
        GrpRationReport.ProgressBar.Value += 1

        'Set defaults
        With To_Return
            ' The 8-point font is set on the table style, so every cell inherits it unless a cell
            ' style overrides it.
            .Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 8, Drawing.FontStyle.Regular)
        End With


        Dim x As Integer
        ' The loop runs to Count inclusive. Pass 0 writes the label column, and pass i writes
        ' group i-1 into column i. With 3 groups the columns are 0 to 3.
        For MainCounter As Integer = 0 To CattleNames.Count

            If MainCounter = 0 Then 'Fill Header Row
                For x = 0 To RowHead.Count - 1
                    To_Return.Cells(x, MainCounter).Text = CStr(RowHead.Item(x))
                Next
            Else 'Fill Animal Data

                'Get animal data
                aCattle = New clsCattle(mod_Farm_DB_Functions.FarmDB_Get_Cattle(Trim(LocationNames.Item(MainCounter - 1)), Trim(CattleNames.Item(MainCounter - 1))), "N/A", True)
                ' The group has just been loaded from the database using its trimmed location and
                ' name, taken from the same index in both lists.
                GrpRationReport.ProgressBar.Value += 5
                ' If building the ration throws for any reason, aRation stays Nothing. The Ration
                ' row then shows "None" and the cost row shows zero instead of the report failing.
                Try
                    aRation = New clsRation(aCattle.Ration.Recipe, aCattle.TotalDMFed)
                Catch ex As Exception
                    aRation = Nothing
                End Try
                GrpRationReport.ProgressBar.Value += 5

                'Put together summary array for animal
                RowNums = New ArrayList
                ' Entries are appended strictly in header order from here to the cost row.
                If Not IsNothing(aCattle) Then

                    'Start array
                    RowNums.Add(aCattle.Name)
                    RowNums.Add(aCattle.Location)
                    If Not IsNothing(aRation) Then
                        RowNums.Add(aRation.Recipe.Name)
                    Else
                        RowNums.Add(RM.GetString("None"))
                    End If
                    GrpRationReport.ProgressBar.Value += 1
                    ' Weights pass through DisplayWeight for the user's display units. The ratio
                    ' below uses the raw values instead, so it does not depend on units.
                    RowNums.Add(Format(mod_ConversionFunctions.DisplayWeight(aCattle.TotalDMFed), "0.000"))
                    RowNums.Add(Format(mod_ConversionFunctions.DisplayWeight(aCattle.PredDMI), "0.000"))
                    If aCattle.PredDMI > 0 Then
                        ' Fed over predicted as a percent. For example, 22 fed against 20
                        ' predicted gives 110.0.
                        RowNums.Add(Format((aCattle.TotalDMFed / aCattle.PredDMI) * 100, "0.0"))
                    Else
                        RowNums.Add("0.0")
                    End If

                    GrpRationReport.ProgressBar.Value += 1
                    ' Supplied ME as a percent of the requirement. A zero requirement shows 0.0
                    ' rather than dividing by zero, and the MP row below follows the same rule.
                    If aCattle.MEng_Total_Req > 0 Then
                        RowNums.Add(Format((aCattle.GIT.Total_ME / aCattle.MEng_Total_Req) * 100, "0.0"))
                    Else
                        RowNums.Add("0.0")
                    End If
                    If aCattle.MP_Total_Req > 0 Then
                        RowNums.Add(Format((aCattle.GIT.MP_Total / aCattle.MP_Total_Req) * 100, "0.0"))
                    Else
                        RowNums.Add("0.0")
                    End If
                    GrpRationReport.ProgressBar.Value += 1

                    ' AnimalType is matched as an exact string. Lactating types fill the milk rows
                    ' and mark the gain rows N/A, and every other type does the reverse. Both
                    ' branches add exactly nine entries, which keeps every later row aligned with
                    ' its label.
                    Select Case aCattle.AnimalType
                        Case "Lactating Dairy Cow", "Lactating Beef Cow"
                            RowNums.Add(Format(mod_ConversionFunctions.DisplayWeight(aCattle.MilkProduction), "0.0"))   'Inputted Milk
                            RowNums.Add(Format(mod_ConversionFunctions.DisplayWeight(aCattle.ME_AllowableMilk), "0.0")) 'ME Allowable Milk
                            RowNums.Add(Format(mod_ConversionFunctions.DisplayWeight(aCattle.MP_AllowableMilk), "0.0")) 'MP Allowable Milk
                            If aCattle.TotalDMFed > 0 Then
                                ' Milk allowed per unit of dry matter fed. With 30 allowable and
                                ' 20 fed the cell shows 1.50, and when nothing is fed the cell
                                ' shows 0.00.
                                RowNums.Add(Format(aCattle.ME_AllowableMilk / aCattle.TotalDMFed, "0.00")) 'ME allowable milk/DMI
                                RowNums.Add(Format(aCattle.MP_AllowableMilk / aCattle.TotalDMFed, "0.00")) 'MP allowable milk/DMI
                            Else
                                RowNums.Add("0.00")
                                RowNums.Add("0.00")
                            End If
                            RowNums.Add(RM.GetString("N/A")) 'ME allowable gain
                            RowNums.Add(RM.GetString("N/A")) 'MP allowable gain
                            RowNums.Add(RM.GetString("N/A")) 'DMI/Allowable ME gain
                            RowNums.Add(RM.GetString("N/A")) 'DMI/Allowable MP gain
                        Case Else
                            RowNums.Add(RM.GetString("N/A")) 'Inputted Milk
                            RowNums.Add(RM.GetString("N/A")) 'ME Allowable Milk
                            RowNums.Add(RM.GetString("N/A")) 'MP Allowable Milk
                            RowNums.Add(RM.GetString("N/A")) 'ME allowable milk/DMI
                            RowNums.Add(RM.GetString("N/A")) 'MP allowable milk/DMI
                            RowNums.Add(Format(mod_ConversionFunctions.DisplayWeight(aCattle.ME_AllowableGain), "0.000")) 'ME allowable gain
                            RowNums.Add(Format(mod_ConversionFunctions.DisplayWeight(aCattle.MP_AllowableGain), "0.000")) 'MP allowable gain
                            ' Dry matter fed per unit of allowable gain. For example, 9 fed with
                            ' 1.5 gain gives 6.00. A zero or negative gain prints 0.00.
                            If aCattle.ME_AllowableGain > 0 Then
                                RowNums.Add(Format(aCattle.TotalDMFed / aCattle.ME_AllowableGain, "0.00")) 'DMI/Allowable ME gain
                            Else
                                RowNums.Add("0.00")
                            End If
                            If aCattle.MP_AllowableGain > 0 Then
                                RowNums.Add(Format(aCattle.TotalDMFed / aCattle.MP_AllowableGain, "0.00")) 'DMI/Allowable MP gain
                            Else
                                RowNums.Add("0.00")
                            End If
                    End Select
                    GrpRationReport.ProgressBar.Value += 5

                    If aCattle.TotalDMFed > 0 Then
                        ' Intakes are divided by total dry matter fed and scaled to percent. Zero
                        ' intake yields 0.0 in every such row.
                        RowNums.Add(Format((aCattle.GIT.Total_CP_Intake / aCattle.TotalDMFed) * 100, "0.0"))  'Diet CP
                    Else
                        RowNums.Add("0.0")
                    End If
                    ' per_RUP_of_DM is already a fraction of DM, so it is only scaled by 100 and
                    ' needs no guard.
                    RowNums.Add(Format(aCattle.GIT.per_RUP_of_DM * 100, "0.0")) 'Diet RUP
                    If aCattle.TotalDMFed > 0 Then
                        RowNums.Add(Format((aCattle.GIT.Total_ForageNDF_Intake / aCattle.TotalDMFed) * 100, "0.0")) 'Forage NDF, % DM
                    Else
                        RowNums.Add("0.0")
                    End If
                    GrpRationReport.ProgressBar.Value += 1
                    ' These rows use FBW as the denominator instead of dry matter fed, and are
                    ' shown to two decimals because the values are small.
                    If aCattle.FBW > 0 Then
                        RowNums.Add(Format((aCattle.GIT.Total_ForageNDF_Intake / aCattle.FBW) * 100, "0.00"))  'Forage NDF, % FBW
                    Else
                        RowNums.Add("0.00")
                    End If
                    If aCattle.GIT.Total_NDF_Intake > 0 Then
                        RowNums.Add(Format((aCattle.GIT.Total_ForageNDF_Intake / aCattle.GIT.Total_NDF_Intake) * 100, "0.0")) 'Forage NDF, % NDF
                    Else
                        RowNums.Add("0.0")
                    End If
                    If aCattle.FBW > 0 Then
                        RowNums.Add(Format((aCattle.GIT.Total_NDF_Intake / aCattle.FBW) * 100, "0.00")) 'aNDFom,  % of BW
                    Else
                        RowNums.Add("0.00")
                    End If
                    GrpRationReport.ProgressBar.Value += 1
                    ' The bacterial share of total MP. For example, 1200 bacterial out of 2000
                    ' total gives 60.0.
                    If aCattle.GIT.MP_Total > 0 Then
                        RowNums.Add(Format((aCattle.GIT.MP_Bact / aCattle.GIT.MP_Total) * 100, "0.0"))
                    Else
                        RowNums.Add("0.0")
                    End If
                    If aCattle.TotalDMFed > 0 Then
                        ' EE intake is divided by 1000 first because it is kept on a scale 1000
                        ' times that of TotalDMFed. For example, 800 and 20 give 0.8 / 20 × 100 =
                        ' 4.0.
                        RowNums.Add(Format(((aCattle.GIT.Total_EE_Intake / 1000) / aCattle.TotalDMFed) * 100, "0.0")) 'EE, % of DM
                    Else
                        RowNums.Add("0.0")
                    End If
                    If aCattle.TotalDMFed > 0 Then
                        RowNums.Add(Format((aCattle.GIT.Total_peNDF_Intake / aCattle.TotalDMFed) * 100, "0.0")) 'peNDF, % DM
                    Else
                        RowNums.Add("0.0")
                    End If
                    GrpRationReport.ProgressBar.Value += 1
                    If aCattle.TotalDMFed > 0 Then
                        RowNums.Add(Format((aCattle.GIT.Total_NDF_Intake / aCattle.TotalDMFed) * 100, "0.0")) 'aNDFom,  % DM
                    Else
                        RowNums.Add("0.0")
                    End If
                    ' perPepReq and perNH3Req are already percentages, so they are only rounded to
                    ' whole numbers.
                    RowNums.Add(Format(aCattle.GIT.Rumen.perPepReq, "0")) 'PEP, % of required
                    RowNums.Add(Format(aCattle.GIT.Rumen.perNH3Req, "0")) 'NH3, % of required
                    GrpRationReport.ProgressBar.Value += 1
                    ' AA_per_Req holds percentages, with index 0 read as MET and index 1 as LYS to
                    ' match the header order.
                    RowNums.Add(Format(aCattle.AA_per_Req(0), "0")) 'MET, % of required
                    RowNums.Add(Format(aCattle.AA_per_Req(1), "0")) 'LYS, % of required
                    ' per_Ca_Req and per_P_Req are fractions, so they are multiplied by 100. A
                    ' value of 1.05 shows as 105.
                    RowNums.Add(Format(aCattle.per_Ca_Req * 100, "0")) 'Ca, % of required
                    GrpRationReport.ProgressBar.Value += 1
                    RowNums.Add(Format(aCattle.per_P_Req * 100, "0")) 'P, % of required
                    RowNums.Add(Format(aCattle.Ca_Balance, "0.0")) 'Ca balance
                    RowNums.Add(Format(aCattle.P_Balance, "0.0")) 'P balance
                    GrpRationReport.ProgressBar.Value += 1
                    Dim location_name As String = aCattle.Location
                    ' IOFC depends on animal type. Lactating dairy cows are priced from the
                    ' farm-wide milk settings, while dual-purpose groups show milk and gain IOFC
                    ' together in one cell, both read from the group's location object. Lactating
                    ' beef and dry cows get N/A, and all other types show gain IOFC from the
                    ' location.
                    Select Case aCattle.AnimalType
                        Case "Lactating Dairy Cow"
                            RowNums.Add(Format(aCattle.IOFC(mod_Main.Farm.UseMilkComponentPricing, mod_Main.Farm.NetMilkPrice, mod_Main.Farm.ProteinPrice, mod_Main.Farm.FatPrice, mod_Main.Farm.OtherSolidsPrice, mod_Main.Farm.TotalPremiums, mod_Main.Farm.TotalDeductions, mod_Main.Farm.ppd, mod_Main.Farm.NetAnimalValue), "0.00")) 'IOFC, animal
                        Case "Dual Purpose"
                            Dim group_location As clsLocation
                            group_location = mod_Farm_DB_Functions.FarmDB_Get_Location_Object(location_name)
                            RowNums.Add(Format(group_location.GroupMilkIOFC(aCattle.Name), "0.00") & " " & RM.GetString("(milk), ") & Format(group_location.GroupGainIOFC(aCattle.Name), "0.00") & " " & RM.GetString("(gain)"))
                        Case "Lactating Beef Cow", "Dry Cow"
                            RowNums.Add(RM.GetString("N/A"))
                        Case Else
                            Dim group_location As clsLocation
                            group_location = mod_Farm_DB_Functions.FarmDB_Get_Location_Object(location_name)
                            RowNums.Add(Format(group_location.GroupGainIOFC(aCattle.Name), "0.00")) 'IOFC, animal
                    End Select

                    If Not IsNothing(aRation) Then
                        ' The daily purchased cost carries the currency prefix and a per-day
                        ' suffix. With no ration, the cell shows the prefix and 0.00 without the
                        ' suffix.
                        RowNums.Add(My.Settings.CurrencyUnits & Format(aRation.TotalPurchasedCost, "0.00") & RM.GetString("/day"))
                    Else
                        RowNums.Add(My.Settings.CurrencyUnits & "0.00")
                    End If
                    GrpRationReport.ProgressBar.Value += 1
                End If

                'Add summary array to report
                For x = 0 To RowHead.Count - 1
                    ' Row x of this group's column receives the value at index x, matching its
                    ' label in column 0.
                    To_Return.Cells(x, MainCounter).Text = CStr(RowNums.Item(x))
                Next

            End If
        Next

        'Column Width-------------------------
        Dim ckWidth As Single
        ' The label column is 4.17 cm wide and the group columns share 22.5 cm equally, so
        ' together they fill the 26.67 cm table width. For example, 3 groups get 7.5 cm each.
        ckWidth = 22.5 / (CattleNames.Count)

        For Counter As Integer = 0 To To_Return.Cols.Count - 1
            If Counter = 0 Then
                To_Return.Cols(Counter).Width = New Unit(4.17, UnitTypeEnum.Cm)
            Else
                To_Return.Cols(Counter).Width = New Unit(ckWidth, UnitTypeEnum.Cm)
            End If
            To_Return.Cols(Counter).Style.TextAlignVert = AlignVertEnum.Center
            GrpRationReport.ProgressBar.Value += 1
        Next

        'Row Alignment-------------------------

        For Col As Integer = 0 To To_Return.Cols.Count - 1
            For Row As Integer = 0 To To_Return.Rows.Count - 1
                ' Rows 0 to 2 (group, location and ration names) and the label column are
                ' left-aligned text with a small indent. The last row, purchased feed cost, is
                ' centred.
                If Row <= 2 OrElse Col = 0 Then 'Left Align / offset 
                    To_Return.Cells(Row, Col).Style.TextAlignHorz = AlignHorzEnum.Left
                    To_Return.Cells(Row, Col).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
                ElseIf Row = To_Return.Rows.Count - 1 Then  'Center Align
                    To_Return.Cells(Row, Col).Style.TextAlignHorz = AlignHorzEnum.Center
                Else
                    ' Numeric cells are right-aligned with a right padding of (ckWidth - 1) / 2.
                    ' For a 7.5 cm column this is 3.25 cm, so the numbers line up on a roughly 1
                    ' cm band near the column's centre.
                    To_Return.Cells(Row, Col).Style.TextAlignHorz = AlignHorzEnum.Right  'Right Align / offset 
                    To_Return.Cells(Row, Col).CellStyle.Padding.Right = New Unit((((ckWidth - 1) / 2)), UnitTypeEnum.Cm)
                End If
            Next
            GrpRationReport.ProgressBar.Value += 1
        Next

        'Height ------------------------------
        Dim height_total As Single = 0
        ' Every row gets a fixed 0.45 cm height, and height_total accumulates the same amount so
        ' the table height matches the rows. For 37 rows this is 16.65 cm.
        For Row As Integer = 0 To To_Return.Rows.Count - 1
            To_Return.Rows(Row).Height = New Unit(0.45, UnitTypeEnum.Cm)
            height_total += 0.45
        Next
        GrpRationReport.ProgressBar.Value += 5

        To_Return.Width = New Unit(26.67, UnitTypeEnum.Cm)
        To_Return.Height = New Unit(height_total, UnitTypeEnum.Cm)

        'Grid lines
        To_Return.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)

        ' The function's value is set through its own name, which returns the finished table.
        Group_Ration_Comparison_Report_Table = To_Return

    End Function

End Module

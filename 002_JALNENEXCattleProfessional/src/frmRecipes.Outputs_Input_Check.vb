' Checks an edit made in the recipe outputs grid (fpOutputs) and turns it into a consistent set of
' limits for the working cattle record. The row label names the output, and that name picks how
' cell values are converted before the four limit columns 1, 2, 5 and 6 are reordered around the
' edited one. The conversions are weight, energy per weight, per weight, percent of gain or milk,
' or none. The result goes through Action__Edit_Ration_Output while the shared EditingRationOutput
' flag blocks re-entry; dependent rows and every RationShots entry are then refreshed from
' workingC.RecipeOutputs. Callers get "CANCEL" when a base weight or divisor is zero, "OK" on
' completion, and Nothing if called while the flag is set or a dependent DMI_NRC row is missing.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmRecipes
    Inherits Form

#Region "Recipe Outputs Code"


    'This function is used to do input checking
    Private Function Outputs_Input_Check(ByVal OutputCell As FarPoint.Win.Spread.Cell) As String
        ' Holds either the converted number read from a limit column or the Boolean read from a
        ' check-box column, so its runtime type depends on which column was edited.
        Dim Valid_Value As Object
        Dim Safe_Limit_Min, Lower_Limit, Upper_Limit, Safe_Limit_Max As Single
        Dim Visible, InOpt As Boolean
        Dim MinColor, MaxColor As Integer
        Dim CanUpdateMEConc, CanUpdateMEProd, CanUpdateDMI, CanUpdateDMI_NRC As Boolean
        CanUpdateMEConc = False
        CanUpdateMEProd = False
        CanUpdateDMI = False
        CanUpdateDMI_NRC = False
        Dim Valid_Display As Single
        Dim V_1, V_2, V_3, V_4 As Single

        ' Re-entry guard: the flag is raised around each Action__Edit_Ration_Output call below,
        ' and while it is True the function skips all work and returns Nothing.
        If EditingRationOutput = False Then

            Dim Row As Integer = fpOutputs.ActiveSheet.ActiveCell.Row.index
            Dim Column As Integer = fpOutputs.ActiveSheet.ActiveCell.Column.index
            ' Rows are identified by their label, mapped to an output key; that key chooses the
            ' conversion case below and also indexes workingC.RecipeOutputs.
            Dim Output_To_Eval As String = Get_Ration_Output_Variable(fpOutputs.ActiveSheet.Rows(Row).Label)
            Dim AllowLimitsBuffer As Boolean

            ' Column 8 holds the in-optimizer check box; only edits there re-shade the row further
            ' down.
            If fpOutputs.ActiveSheet.ActiveCell.Column.index = 8 Then
                AllowLimitsBuffer = True
            Else
                AllowLimitsBuffer = False
            End If

            Dim Edit_Column As Integer = fpOutputs.ActiveSheet.ActiveCell.Column.index

            'Retrieves safe limits, min and max, lower and upper limits, for use in flagging cell blue or red when value changed or impossible.
            Dim SafeMinColor As FarPoint.Win.Spread.CellType.ButtonCellType = fpOutputs.ActiveSheet.Cells(Row, 9).CellType
            ' The casts require columns 9 and 10 to hold button cell types; their colors travel to
            ' the edit action as ARGB integers.
            Dim SafeMaxColor As FarPoint.Win.Spread.CellType.ButtonCellType = fpOutputs.ActiveSheet.Cells(Row, 10).CellType
            MinColor = SafeMinColor.ButtonColor.ToArgb
            MaxColor = SafeMaxColor.ButtonColor.ToArgb
            ' Columns 7, 8 and 11 hold the row's visible, in-optimizer and ME-concentration update
            ' flags, read as Booleans.
            Visible = CType(fpOutputs.ActiveSheet.Cells(Row, 7).Value, Boolean)
            InOpt = CType(fpOutputs.ActiveSheet.Cells(Row, 8).Value, Boolean)
            ' This flag is passed unchanged to every Action__Edit_Ration_Output call in the
            ' function, including those for other rows.
            CanUpdateMEConc = CType(fpOutputs.ActiveSheet.Cells(Row, 11).Value, Boolean)

            Select Case Output_To_Eval

                Case "DMI", "DMI_NRC"

                    'If the cell scalar was cancelled, the function will return a value of 0.  Therefore, if the returned value is 0, return
                    'CANCEL to the user for him to do the associated actions.
                    'A note about dmi-nrc: it will be processed exactly in the same way as DMI, just replacing DMI by dmi-nrc in the code below.

                    If RetrieveWeight(fpOutputs.ActiveSheet.Cells(Row, 4).Value) = 0 Then
                        ' Any column 4 value that RetrieveWeight turns into 0 ends the edit here,
                        ' before any limit is read.
                        Return "CANCEL"
                    End If

                    ' Columns below 7 carry numbers and columns 7 and up carry check boxes, so the
                    ' active cell is read as a converted Single or as a Boolean.
                    If fpOutputs.ActiveSheet.ActiveCell.Column.index < 7 Then
                        Valid_Value = RetrieveWeight(CType(fpOutputs.ActiveSheet.ActiveCell.Value, Single))
                    Else
                        Valid_Value = CType(fpOutputs.ActiveSheet.ActiveCell.Value, Boolean)
                    End If

                    If IsNumeric(fpOutputs.ActiveSheet.Cells(Row, 1).Value) = True Then
                        Lower_Limit = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(Row, 1).Value, Single))
                    Else
                        ' -999 marks a non-numeric limit cell, but the reordering below does not
                        ' skip it; for example, editing column 1 to 5 while column 2 holds -999
                        ' makes Upper_Limit 5.
                        Lower_Limit = -999
                    End If
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(Row, 2).Value) = True Then
                        Upper_Limit = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(Row, 2).Value, Single))
                    Else
                        Upper_Limit = -999
                    End If
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(Row, 5).Value) = True Then
                        Safe_Limit_Min = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(Row, 5).Value, Single))
                    Else
                        Safe_Limit_Min = -999
                    End If
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(Row, 6).Value) = True Then
                        Safe_Limit_Max = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(Row, 6).Value, Single))
                    Else
                        Safe_Limit_Max = -999
                    End If

                Case "ME Prod", "MP Prod"

                    Dim g As Single
                    ' Production outputs are expressed as a percentage of milk production for
                    ' lactating animal types and of ADG for all others.
                    If workingC.AnimalType.Contains("Lactating") Then
                        g = workingC.MilkProduction
                    Else
                        g = workingC.ADG
                    End If
                    ' A zero divisor cancels the edit instead of producing infinite limits.
                    If g = 0 Then
                        Return "CANCEL"
                    End If
                    If fpOutputs.ActiveSheet.ActiveCell.Column.index < 7 Then
                        ' Example: if RetrieveWeight returns 2 and g is 40, the value becomes 2 /
                        ' 40 * 100 = 5.
                        Valid_Value = (RetrieveWeight(CType(fpOutputs.ActiveSheet.ActiveCell.Value, Single)) / g) * 100
                    Else
                        Valid_Value = CType(fpOutputs.ActiveSheet.ActiveCell.Value, Boolean)
                    End If

                    ' Unlike the DMI case, there is no IsNumeric check here, so each limit cell is
                    ' converted directly.
                    Lower_Limit = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(Row, 1).Value, Single)) / g * 100
                    Upper_Limit = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(Row, 2).Value, Single)) / g * 100
                    Safe_Limit_Min = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(Row, 5).Value, Single)) / g * 100
                    Safe_Limit_Max = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(Row, 6).Value, Single)) / g * 100

                Case "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X Conc"

                    If fpOutputs.ActiveSheet.ActiveCell.Column.index < 7 Then
                        ' Energy concentrations apply the per-weight conversion first and the
                        ' energy conversion second, both for the edited value and for all four
                        ' limits.
                        Valid_Value = RetrieveEnergy(RetrievePerWeight(CType(fpOutputs.ActiveSheet.ActiveCell.Value, Single)))
                    Else
                        Valid_Value = CType(fpOutputs.ActiveSheet.ActiveCell.Value, Boolean)
                    End If

                    Lower_Limit = RetrieveEnergy(RetrievePerWeight(fpOutputs.ActiveSheet.Cells(Row, 1).Value))
                    Upper_Limit = RetrieveEnergy(RetrievePerWeight(fpOutputs.ActiveSheet.Cells(Row, 2).Value))
                    Safe_Limit_Min = RetrieveEnergy(RetrievePerWeight(fpOutputs.ActiveSheet.Cells(Row, 5).Value))
                    Safe_Limit_Max = RetrieveEnergy(RetrievePerWeight(fpOutputs.ActiveSheet.Cells(Row, 6).Value))

                Case "Vit-A (KIU/kg)", "Vit-D (KIU/kg)", "Vit-E (IU/kg)"

                    If fpOutputs.ActiveSheet.ActiveCell.Column.index < 7 Then
                        ' Vitamin concentrations use only the per-weight conversion.
                        Valid_Value = RetrievePerWeight(CType(fpOutputs.ActiveSheet.ActiveCell.Value, Single))
                    Else
                        Valid_Value = CType(fpOutputs.ActiveSheet.ActiveCell.Value, Boolean)
                    End If

                    Lower_Limit = RetrievePerWeight(fpOutputs.ActiveSheet.Cells(Row, 1).Value)
                    Upper_Limit = RetrievePerWeight(fpOutputs.ActiveSheet.Cells(Row, 2).Value)
                    Safe_Limit_Min = RetrievePerWeight(fpOutputs.ActiveSheet.Cells(Row, 5).Value)
                    Safe_Limit_Max = RetrievePerWeight(fpOutputs.ActiveSheet.Cells(Row, 6).Value)

                Case Else

                    If fpOutputs.ActiveSheet.ActiveCell.Column.index < 7 Then
                        ' Any other output is taken as a plain Single with no unit conversion.
                        Valid_Value = CType(fpOutputs.ActiveSheet.ActiveCell.Value, Single)
                    Else
                        Valid_Value = CType(fpOutputs.ActiveSheet.ActiveCell.Value, Boolean)
                    End If

                    Lower_Limit = CType(fpOutputs.ActiveSheet.Cells(Row, 1).Value, Single)
                    Upper_Limit = CType(fpOutputs.ActiveSheet.Cells(Row, 2).Value, Single)
                    Safe_Limit_Min = CType(fpOutputs.ActiveSheet.Cells(Row, 5).Value, Single)
                    Safe_Limit_Max = CType(fpOutputs.ActiveSheet.Cells(Row, 6).Value, Single)

            End Select

            ' The edited limit takes its value from Valid_Value; edits in columns 7 or 8 match no
            ' case here and leave all four limits as read.
            Select Case fpOutputs.ActiveSheet.ActiveCell.Column.index
                Case 1
                    Lower_Limit = Valid_Value
                Case 2
                    Upper_Limit = Valid_Value
                Case 5
                    Safe_Limit_Min = Valid_Value
                Case 6
                    Safe_Limit_Max = Valid_Value
            End Select

            ' Ticking visible on the Rumen NH3 row only shows a warning, and the edit still goes
            ' ahead.
            If Output_To_Eval = "Rumen NH3" And Column = 7 Then
                If Visible = True Then
                    MsgBox(RM.GetString("The inclusion of Rumen-NH3 as a nutrient constraint can, in certain situations,") & " " & RM.GetString("prevent the optimizer from finding a solution.") & "  " & vbCrLf & vbCrLf & RM.GetString("In such cases, we recommend removing this constraint, then re-running the optimizer."), MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, RM.GetString("Rumen-NH3 Constraint Warning"))
                End If
            End If
            If Output_To_Eval = "SP" And Column = 7 Then
                If Visible = True Then
                    Dim SetInOpt As Boolean = False
                    ' Stops at the first CP (%) output; if none exists, SetInOpt stays False and
                    ' the warning below still appears.
                    For i As Integer = 0 To workingC.RecipeOutputs.Count - 1
                        If workingC.RecipeOutputs(i).Output = "CP (%)" Then
                            If workingC.RecipeOutputs(i).InOpt = True Then
                                SetInOpt = True
                            Else
                                SetInOpt = False
                            End If
                            Exit For
                        End If
                    Next
                    If SetInOpt = False Then
                        MsgBox(RM.GetString("The soluble protein constraint will only be used in the linear optimizer if 'CP(%)' is also included as a constraint.") & vbCrLf & vbCrLf & RM.GetString("Please be sure to include it and set its values before running the optimizer."), MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, RM.GetString("Soluble Protein Constraint Warning"))
                    End If
                End If
            End If

            ' White marks a row included in the optimizer and WhiteSmoke one left out.
            If AllowLimitsBuffer = True Then
                If InOpt = True Then
                    fpOutputs.ActiveSheet.Rows(Row).BackColor = Color.White
                Else
                    fpOutputs.ActiveSheet.Rows(Row).BackColor = Color.WhiteSmoke
                End If
            End If

            'Okay, 4 paths here:

            If Single.IsNaN(Lower_Limit) = True Then
                ' Any NaN limit becomes 0, because every comparison with NaN is False and would
                ' leave the reordering below without effect.
                Lower_Limit = 0
            End If
            If Single.IsNaN(Upper_Limit) = True Then
                Upper_Limit = 0
            End If
            If Single.IsNaN(Safe_Limit_Min) = True Then
                Safe_Limit_Min = 0
            End If
            If Single.IsNaN(Safe_Limit_Max) = True Then
                Safe_Limit_Max = 0
            End If

            ' Only the edited limit is held fixed; the others are moved so that, relative to it,
            ' column 1 is lowest, then column 2, then column 5, with column 6 highest. Example:
            ' editing column 2 to 8 with columns 1, 5 and 6 at 10, 5 and 12 gives Lower 8, Safe
            ' min 8 and Safe max 12.
            Select Case Edit_Column

                Case 1 'THEY ARE EDITING LOWEST LIMIT
                    If Upper_Limit < Lower_Limit Then
                        Upper_Limit = Lower_Limit
                    End If
                    If Safe_Limit_Min < Lower_Limit Then
                        Safe_Limit_Min = Lower_Limit
                    End If
                    If Safe_Limit_Max < Lower_Limit Then
                        Safe_Limit_Max = Lower_Limit
                    End If

                Case 2 'THEY ARE EDITING UPPER LIMIT
                    If Lower_Limit > Upper_Limit Then
                        Lower_Limit = Upper_Limit
                    End If
                    If Safe_Limit_Min < Upper_Limit Then
                        Safe_Limit_Min = Upper_Limit
                    End If
                    If Safe_Limit_Max < Upper_Limit Then
                        Safe_Limit_Max = Upper_Limit
                    End If

                ' Columns 1 and 2 are both capped at the new safe min, but they are not compared
                ' with each other.
                Case 5 'THEY ARE EDITING SAFE MIN LIMIT
                    If Lower_Limit > Safe_Limit_Min Then
                        Lower_Limit = Safe_Limit_Min
                    End If
                    If Upper_Limit > Safe_Limit_Min Then
                        Upper_Limit = Safe_Limit_Min
                    End If
                    If Safe_Limit_Max < Safe_Limit_Min Then
                        Safe_Limit_Max = Safe_Limit_Min
                    End If

                ' Every other limit is capped at the new safe max.
                Case 6 'THEY ARE EDITING SAFE MAX LIMIT
                    If Safe_Limit_Max < Lower_Limit Then
                        Lower_Limit = Safe_Limit_Max
                    End If
                    If Safe_Limit_Max < Upper_Limit Then
                        Upper_Limit = Safe_Limit_Max
                    End If
                    If Safe_Limit_Max < Safe_Limit_Min Then
                        Safe_Limit_Min = Safe_Limit_Max
                    End If

            End Select
            ' While this call runs, any cell change that reaches this function again returns at
            ' once because of the guard at the top.
            EditingRationOutput = True
            ' The output object and its key are passed together with the adjusted limits, flags
            ' and colors, and the call is marked as coming from the recipe screen.
            Action__Edit_Ration_Output(LocationName, CattleName, workingC.RecipeOutputs(Output_To_Eval), Output_To_Eval, Lower_Limit, Upper_Limit, Safe_Limit_Min, Safe_Limit_Max, Visible, InOpt, MinColor, MaxColor, CanUpdateMEConc, Action_Caller.Recipe_Screen, True)
            EditingRationOutput = False
            ' Making LYS:MET visible also puts MET (%MP) and LYS (%MP) into the optimizer: their
            ' column 8 cells are ticked, and each output is resent with its stored values.
            If Output_To_Eval = "LYS:MET" Then
                If fpOutputs.ActiveSheet.ActiveCell.Column.index = 7 Then
                    If CType(fpOutputs.ActiveSheet.ActiveCell.Value, Boolean) = True Then
                        Dim MET_Row As Integer = -1
                        Dim LYS_Row As Integer = -1
                        ' The scan stops as soon as both rows have been found.
                        For i As Integer = 0 To fpOutputs.ActiveSheet.Rows.Count - 1
                            Dim da_Label As String = Get_Ration_Output_Variable(fpOutputs.ActiveSheet.Rows(i).Label)
                            If da_Label = "MET (%MP)" Then
                                MET_Row = i
                            ElseIf da_Label = "LYS (%MP)" Then
                                LYS_Row = i
                            End If
                            If MET_Row >= 0 AndAlso LYS_Row >= 0 Then Exit For
                        Next
                        fpOutputs.ActiveSheet.Cells(MET_Row, 8).Value = True
                        fpOutputs.ActiveSheet.Cells(LYS_Row, 8).Value = True
                        With workingC.RecipeOutputs("MET (%MP)")
                            ' The four limit positions here receive SafeMinVal, MinVal, MaxVal and
                            ' SafeMaxVal in that order. True and the output's own Visible value
                            ' follow them.
                            Action__Edit_Ration_Output(LocationName, CattleName, workingC.RecipeOutputs("MET (%MP)"), "MET (%MP)", .SafeMinVal, .MinVal, .MaxVal, .SafeMaxVal, True, .Visible, MinColor, MaxColor, CanUpdateMEConc, Action_Caller.Recipe_Screen, True)
                        End With
                        With workingC.RecipeOutputs("LYS (%MP)")
                            Action__Edit_Ration_Output(LocationName, CattleName, workingC.RecipeOutputs("LYS (%MP)"), "LYS (%MP)", .SafeMinVal, .MinVal, .MaxVal, .SafeMaxVal, True, .Visible, MinColor, MaxColor, CanUpdateMEConc, Action_Caller.Recipe_Screen, True)
                        End With
                    End If
                End If
            End If
            ' This branch re-reads the DMI_NRC row's four limits with the same -999 rule and
            ' resends them with visible and in-opt forced True.
            If CanUpdateDMI = True Then
                Dim DMI_NRC_R As Integer = -1
                For i As Integer = 0 To fpOutputs.ActiveSheet.Rows.Count - 1
                    If Get_Ration_Output_Variable(fpOutputs.ActiveSheet.Rows(i).Label) = "DMI_NRC" Then
                        DMI_NRC_R = i
                        Exit For
                    End If
                Next
                ' A missing DMI_NRC row ends the function, returning Nothing and skipping the
                ' RationShots refresh.
                If DMI_NRC_R = -1 Then
                    Exit Function
                Else
                    Dim dmi_nrc As Single = workingC.PredDMI
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(DMI_NRC_R, 1).Value) Then
                        V_1 = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(DMI_NRC_R, 1).Value, Single))
                    Else
                        V_1 = -999
                    End If
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(DMI_NRC_R, 2).Value) Then
                        V_2 = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(DMI_NRC_R, 2).Value, Single))
                    Else
                        V_2 = -999
                    End If
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(DMI_NRC_R, 5).Value) Then
                        V_3 = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(DMI_NRC_R, 5).Value, Single))
                    Else
                        V_3 = -999
                    End If
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(DMI_NRC_R, 6).Value) Then
                        V_4 = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(DMI_NRC_R, 6).Value, Single))
                    Else
                        V_4 = -999
                    End If
                    Dim isVisible As Boolean = True
                    Dim isInOpt As Boolean = True
                    Action__Edit_Ration_Output(LocationName, CattleName, workingC.RecipeOutputs("DMI_NRC"), "DMI_NRC", V_1, V_2, V_3, V_4, isVisible, isInOpt, MinColor, MaxColor, CanUpdateMEConc, Action_Caller.Recipe_Screen, True)
                End If

            ElseIf CanUpdateMEProd = True Then

                ' This branch reads its limits from the DMI_NRC row but applies them to the DMI
                ' output.
                Dim DMI_R As Integer = -1
                For i As Integer = 0 To fpOutputs.ActiveSheet.Rows.Count - 1
                    If Get_Ration_Output_Variable(fpOutputs.ActiveSheet.Rows(i).Label) = "DMI_NRC" Then
                        DMI_R = i
                        Exit For
                    End If
                Next
                If DMI_R = -1 Then
                    Exit Function
                Else
                    Dim dmi_nrc As Single = workingC.PredDMI
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(DMI_R, 1).Value) Then
                        V_1 = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(DMI_R, 1).Value, Single))
                    Else
                        V_1 = -999
                    End If
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(DMI_R, 2).Value) Then
                        V_2 = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(DMI_R, 2).Value, Single))
                    Else
                        V_2 = -999
                    End If
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(DMI_R, 5).Value) Then
                        V_3 = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(DMI_R, 5).Value, Single))
                    Else
                        V_3 = -999
                    End If
                    If IsNumeric(fpOutputs.ActiveSheet.Cells(DMI_R, 6).Value) Then
                        V_4 = RetrieveWeight(CType(fpOutputs.ActiveSheet.Cells(DMI_R, 6).Value, Single))
                    Else
                        V_4 = -999
                    End If
                    Dim isVisible As Boolean = True
                    Dim isInOpt As Boolean = True
                    Action__Edit_Ration_Output(LocationName, CattleName, workingC.RecipeOutputs("DMI"), "DMI", V_1, V_2, V_3, V_4, isVisible, isInOpt, MinColor, MaxColor, CanUpdateMEConc, Action_Caller.Recipe_Screen, True)
                End If
            End If
            ' Each ration snapshot is handed the updated output collection so it reflects the new
            ' limits.
            If RationShots.Count > 0 Then
                For i As Integer = 0 To RationShots.Count - 1
                    RationShots(i).Set_Ration_Outputs(workingC.RecipeOutputs)
                Next
            End If
            ' "OK" is returned only after every step above has run, including any dependent row
            ' updates.
            Return "OK"
        End If
    End Function
#End Region

End Class

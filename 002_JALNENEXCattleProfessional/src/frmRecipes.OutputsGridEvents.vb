' Handles clicks and edits on the recipe form's outputs spreadsheet, choosing what to do from the
' active sheet's localized name. On the Ration Outputs sheet, button clicks open a
' nutrient-contribution pop-up, pick minimum and maximum colours, or check checkbox toggles. Typed
' edits are checked in EditModeOff against the value EditModeOn saved in the shared field
' outputsHoldVal. Row drags reorder workingC.RecipeOutputs, record the change as an action and
' pass the new order to every ration shot. The RowDragging flag ties the drag events to the
' edit-mode events, so the edit-mode-off event that follows a drag is not treated as a cell edit.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    'The Ration Outputs tab has been measured to be by far the slowest part of the Recipe Screen Setup.
    'If the values change for a specific animal or ration then we just call Set_Ration_Outputs
    '  However, we do not need to set the values in the DIMs if the cattle is being moved to the previous or next cows
    '  because the data was up to date when the move back when the cow switch was initiated.
    'If no cattle was selected and the columns are changed (location changed) then they are all changed.

    Private Sub fpOutputs_ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles fpOutputs.ButtonClicked
        Dim r, c As Integer
        Dim varValue As Object

        r = e.Row
        c = e.Column

        ' Each branch compares the sheet name with a resource string passed through
        ' GetFPSafeString, so the choice follows the name shown on the tab in the current
        ' language.
        Dim s As String = fpOutputs.ActiveSheet.SheetName
        If s = GetFPSafeString(RM.GetString("Ration Outputs")) Then
            ' On the Ration Outputs sheet the clicked column decides the action: column 0 opens
            ' the pop-up, 9 and 10 are colour buttons, and any other column is a checkbox toggle.
            Select Case c
                Case 0 'Magnifying glass
                    Dim Outputs_Btn_cell = DirectCast(fpOutputs.Sheets(0).Cells(e.Row, e.Column).CellType, ButtonCellType)

                    Dim s2 As String = fpOutputs.ActiveSheet.Rows(r).Label
                    ' The row label is mapped to an output variable, and a ration that supplies
                    ' none of it gets a message instead of a pop-up.
                    Dim v As String = Get_Ration_Output_Variable(s2)

                    If Get_Ration_Output_Value(v, workingC) = 0 Then
                        MsgBox(RM.GetString("This ration does not supply any of the selected nutrient."), vbInformation, "No Nutrient Contributions")
                        Return
                    End If

                    Dim x, y As Integer
                    ' The pop-up's left edge is the form's left plus the grid's left, plus the row
                    ' header width and a 30 pixel margin.
                    x = Me.Left + fpOutputs.Left + fpOutputs.ActiveSheet.RowHeader.Columns(0).Width + 30

                    Dim Rect As Drawing.Rectangle = fpOutputs.GetCellRectangle(0, 0, r, 0)

                    ' Adding the parent, toolbar, form, grid and column header offsets to the
                    ' bottom of the clicked cell's rectangle places the pop-up just under the
                    ' clicked row.
                    y = Me.Parent.Top + MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.Top + fpOutputs.Top + fpOutputs.Sheets(0).ColumnHeader.Rows(0).Height + Rect.Y + Rect.Height

                    NutContribs = New frmNutrientContributions(workingC, s2, v, x, y, "")
                    NutContribs.MdiParent = MainForm
                    ' A pop-up whose grid has no rows is not shown, and the field is set back to
                    ' Nothing.
                    If NutContribs.fpNutrient.Sheets(0).Rows.Count > 0 Then
                        NutContribs.Show()
                    Else
                        NutContribs = Nothing
                    End If
                    Exit Sub

                Case 9 'Ration Output Pallet
                    varValue = e.Row

                    Dim cell = DirectCast(fpOutputs.Sheets(0).Cells(e.Row, e.Column).CellType, ButtonCellType)

                    ' The dialog opens on the button's current colour, so cancelling changes
                    ' nothing.
                    ColorDialog.Color = cell.ButtonColor
                    If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newColor As Color = ColorDialog.Color
                        Dim newColor_ARGB As Integer = newColor.ToArgb

                        ' A new button cell type with the chosen colour replaces the old one, so
                        ' the cell shows the new colour at once.
                        Dim getColor = New FarPoint.Win.Spread.CellType.ButtonCellType
                        getColor.TwoState = False
                        getColor.UseVisualStyleBackColor = False
                        getColor.ButtonColor = ColorDialog.Color

                        fpOutputs.ActiveSheet.Cells(e.Row, e.Column).CellType = getColor

                        ' Two copies of the same output give the action a before and an after
                        ' state; only MinColor differs between them.
                        Dim prev As New RationOutput(workingC.RecipeOutputs(e.Row))
                        Dim cur As New RationOutput(workingC.RecipeOutputs(e.Row))
                        cur.MinColor = newColor_ARGB
                        Action__Edit_Ration_Output(workingC.Location,
                                                   workingC.Name,
                                                   prev,
                                                   cur,
                                                   Action_Caller.Recipe_Screen,
                                                   True)
                        ' The row is rebuilt from the edited output so its other cells match the
                        ' new colour.
                        SetUp_Ration_Output_Row(e.Row)
                    End If
                    Exit Sub

                Case 10 'Ration Output Pallet
                    varValue = e.Row

                    Dim cell = DirectCast(fpOutputs.Sheets(0).Cells(e.Row, e.Column).CellType, ButtonCellType)

                    ColorDialog.Color = cell.ButtonColor
                    If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newColor As Color = ColorDialog.Color
                        Dim newColor_ARGB As Integer = newColor.ToArgb

                        Dim getColor = New FarPoint.Win.Spread.CellType.ButtonCellType
                        getColor.TwoState = False
                        getColor.UseVisualStyleBackColor = False
                        getColor.ButtonColor = ColorDialog.Color

                        fpOutputs.ActiveSheet.Cells(e.Row, e.Column).CellType = getColor
                        Dim prev As New RationOutput(workingC.RecipeOutputs(e.Row))
                        Dim cur As New RationOutput(workingC.RecipeOutputs(e.Row))
                        ' Same flow as column 9, but the new colour goes to MaxColor.
                        cur.MaxColor = newColor_ARGB
                        Action__Edit_Ration_Output(workingC.Location,
                                                   workingC.Name,
                                                   prev,
                                                   cur,
                                                   Action_Caller.Recipe_Screen,
                                                   True)
                        SetUp_Ration_Output_Row(e.Row)
                    End If
                    Exit Sub

                Case Else
                    Dim Input_val As String = "OK"
                    ' The value at the time of the click is kept so that a rejected toggle can be
                    ' undone below.
                    outputsHoldVal = Me.fpOutputs.ActiveSheet.ActiveCell.Value
                    Input_val = Outputs_Input_Check(fpOutputs.ActiveSheet.ActiveCell)
                    ' Outputs_Input_Check accepts with either "OK" or "EXIT"; any other string is
                    ' the message shown to the user.
                    If Input_val <> "OK" And Input_val <> "EXIT" Then
                        If IsNumeric(Me.fpOutputs.ActiveSheet.ActiveCell.Value) Then
                            ' The checkbox already holds the clicked value, so the rejected
                            ' click is undone by putting back its opposite.
                            Me.fpOutputs.ActiveSheet.ActiveCell.Value = Not CBool(outputsHoldVal)
                        End If
                        MsgBox(Input_val, vbInformation, RM.GetString("Invalid Entry"))
                    Else
                        SetUp_Ration_Output_Row(r)
                    End If
                    Exit Sub
            End Select
        ElseIf s = GetFPSafeString(RM.GetString("PRT Pools")) Then
            ' On the pool and fatty-acid sheets only the top-left cell is an option selector.
            If e.Row = 0 And e.Column = 0 Then
                Dim prt_pool_option As String = fpOutputs.ActiveSheet.Cells(0, 0).Value
                ' The setting is saved and the tab rebuilt only when the chosen option differs
                ' from the stored one. Clearing the set-up flag before SetUp_Output(False) makes
                ' that tab be built again.
                If prt_pool_option <> My.Settings.PrtPoolsTabOption Then
                    My.Settings.PrtPoolsTabOption = prt_pool_option
                    My.Settings.Save()
                    Prt_Pools_Tab_Is_SetUp = False
                    SetUp_Output(False)
                    Exit Sub
                End If
            End If
        ElseIf s = GetFPSafeString(RM.GetString("CHO Pools")) Then
            If e.Row = 0 And e.Column = 0 Then
                Dim prt_pool_option As String = fpOutputs.ActiveSheet.Cells(0, 0).Value
                If prt_pool_option <> My.Settings.CHOPoolsTabOption Then
                    My.Settings.CHOPoolsTabOption = prt_pool_option
                    My.Settings.Save()
                    CHO_Pools_Tab_Is_SetUp = False
                    SetUp_Output(False)
                    Exit Sub
                End If
            End If
        ElseIf s = GetFPSafeString(RM.GetString("Fatty Acids")) Then
            If e.Row = 0 And e.Column = 0 Then
                Dim fatty_acids_option As String = fpOutputs.ActiveSheet.Cells(0, 0).Value
                If fatty_acids_option <> My.Settings.FattyAcidsTabOption Then
                    My.Settings.FattyAcidsTabOption = fatty_acids_option
                    My.Settings.Save()
                    Fatty_Acids_Tab_Is_SetUp = False
                    SetUp_Output(False)
                    Exit Sub
                End If
            End If
        ElseIf s = GetFPSafeString(RM.GetString("AA Supp. Tool")) Then
            ' Cell (1,1) holds the units choice, which is saved and rebuilt the same way as the
            ' pool options.
            If e.Row = 1 And e.Column = 1 Then
                Dim AA_Supp_Tool_Units As String = fpOutputs.ActiveSheet.Cells(1, 1).Value
                If AA_Supp_Tool_Units <> My.Settings.AA_Supp_Tool_Units_Index Then
                    My.Settings.AA_Supp_Tool_Units_Index = AA_Supp_Tool_Units
                    My.Settings.Save()
                    AA_Supp_Tool_Is_SetUp = False
                    SetUp_Output(False)
                    Exit Sub
                End If
            Else
                ' Column 0 of each feed row carries a tag identifying the feed. Clicking column 0
                ' removes it, and other buttons assign the row's feed to methionine or lysine
                ' according to the cell's own tag.
                Dim meps As String = fpOutputs.ActiveSheet.Cells(r, 0).Tag
                If c = 0 Then 'removing a feed
                    AA_Supp_Tool_Remove_Feed(meps)
                Else
                    If fpOutputs.ActiveSheet.Cells(r, c).Tag = "MET" Then
                        AA_Supp_Tool_Use_Feed_For_MET(r)
                    Else 'LYS
                        AA_Supp_Tool_Use_Feed_For_LYS(r)
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Losing focus to another window closes the pop-up, so each magnifying glass click creates a fresh
    ''' one; focus that moves into its own list keeps it open. A pop-up closed another way (its close
    ''' box) is deactivated as it is hidden, and is not closed again.
    ''' </summary>
    Private Sub NutContribs_Deactivate(sender As Object, e As EventArgs) Handles NutContribs.Deactivate
        If NutContribs.Visible Then NutContribs.Close()
        NutContribs = Nothing
    End Sub

#Region "fpOutputs Mouse/Dragging"
    ''' <summary>
    ''' The flag records whether the press was the right button.
    ''' </summary>
    Private Sub fpOutputs_MouseDown(sender As Object, e As MouseEventArgs) Handles fpOutputs.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn_Outputs = True
        Else
            rtMouseBtn_Outputs = False
        End If

        ' The context menu is attached only while the Ration Outputs sheet is active, so a right
        ' click on other sheets shows none.
        If fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("Ration Outputs")) Then
            fpOutputs.ContextMenuStrip = OutputsContextMenuStrip
        Else
            fpOutputs.ContextMenuStrip = Nothing
        End If
    End Sub

    Private Sub fpOutputs_EditModeOn(sender As Object, e As EventArgs) Handles fpOutputs.EditModeOn
        If fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("Ration Outputs")) Then
            Dim r As Integer = fpOutputs.ActiveSheet.ActiveCell.Row.Index
            ' During a row drag the saved value is left as it is, because the drag handlers manage
            ' edit state themselves.
            If RowDragging Then
                'leave the old stuff
            Else
                Dim c As Integer = fpOutputs.ActiveSheet.ActiveCell.Column.Index
                ' Column 3 does not save a new value, so whatever outputsHoldVal already holds
                ' stays in place for EditModeOff.
                If c = 3 Then
                Else
                    outputsHoldVal = Me.fpOutputs.ActiveSheet.ActiveCell.Value
                End If
            End If
        ElseIf fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("AA Supp. Tool")) Then
            ' Every editable cell on the AA Supp. Tool sheet saves its value. On other sheets the
            ' value is cleared so EditModeOff has nothing to compare.
            outputsHoldVal = Me.fpOutputs.ActiveSheet.ActiveCell.Value
        Else
            outputsHoldVal = Nothing
        End If
    End Sub

    Private Sub fpOutputs_EditModeOff(sender As Object, e As EventArgs) Handles fpOutputs.EditModeOff
        If fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("Ration Outputs")) Then
            Dim Input_val As String = "OK"

            ' The edit-mode-off event that follows a drag only clears the flag that
            ' RowDragMoveCompleted set; nothing is checked.
            If RowDragging Then
                RowDragging = False
                Exit Sub
            End If

            ' Edits made while another screen is current are not checked or applied.
            If curScreen <> Recipe_Screen_ID Then
                outputsHoldVal = Nothing
                Exit Sub
            End If

            If outputsHoldVal IsNot Nothing Then
                ' Columns 7 and above are checkboxes and are compared as Booleans; lower columns
                ' are compared as Singles. For example, a held value of 12.5 retyped as "12.50"
                ' counts as unchanged and exits.
                If fpOutputs.ActiveSheet.ActiveCell.Column.Index >= 7 Then
                    'the Cell type of column 7 is a checkbox, the values = False or True
                    If CBool(fpOutputs.ActiveSheet.ActiveCell.Value) = CBool(outputsHoldVal) Then
                        outputsHoldVal = Nothing
                        Exit Sub
                    End If
                Else
                    If CSng(fpOutputs.ActiveSheet.ActiveCell.Value) = CSng(outputsHoldVal) Then
                        outputsHoldVal = Nothing
                        Exit Sub
                    End If
                End If

                ' A changed value is checked; if accepted, its row is rebuilt, and if rejected,
                ' the cell gets its previous value back before the message is shown.
                Input_val = Outputs_Input_Check(fpOutputs.ActiveSheet.ActiveCell)
                If Input_val = "OK" Or Input_val = "EXIT" Then
                    SetUp_Ration_Output_Row(fpOutputs.ActiveSheet.ActiveCell.Row.Index)
                Else
                    fpOutputs.ActiveSheet.ActiveCell.Value = outputsHoldVal
                    MsgBox(Input_val, vbInformation, RM.GetString("Invalid Entry"))
                End If
            End If
        ElseIf fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("AA Supp. Tool")) Then
            ' Same screen guard as the Ration Outputs branch.
            If curScreen <> Recipe_Screen_ID Then
                outputsHoldVal = Nothing
                Exit Sub
            End If
            If outputsHoldVal IsNot Nothing Then
                ' Only a changed number reaches the cell-tag checks below.
                If CSng(fpOutputs.ActiveSheet.ActiveCell.Value) = CSng(outputsHoldVal) Then
                    outputsHoldVal = Nothing
                    Exit Sub
                Else
                    If fpOutputs.ActiveSheet.ActiveCell.Tag = "MET Desired" Then
                        ' The units setting picks which desired-methionine field on workingC is
                        ' set and which database column FarmDB_Edit_Cattle_SingleInput writes: 0
                        ' per MP, 1 grams, 2 grams per Mcal.
                        Select Case My.Settings.AA_Supp_Tool_Units_Index
                            Case 0 'g/MP
                                workingC.MET_Desired_perMP = CSng(fpOutputs.ActiveSheet.ActiveCell.Value)
                                FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "MET_Desired_perMP", fpOutputs.ActiveSheet.ActiveCell.Value)
                            Case 1 'g
                                workingC.MET_Desired_g = CSng(fpOutputs.ActiveSheet.ActiveCell.Value)
                                FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "MET_Desired_g", fpOutputs.ActiveSheet.ActiveCell.Value)
                            Case 2 'g/Mcal
                                workingC.MET_Desired_g_per_Mcal = CSng(fpOutputs.ActiveSheet.ActiveCell.Value)
                                FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "MET_Desired_g_per_Mcal", fpOutputs.ActiveSheet.ActiveCell.Value)
                        End Select
                        ' The tab is refilled so the values that depend on the new target are
                        ' shown.
                        Fill_AA_Supp_Tool_Tab_Data()
                        Exit Sub
                    ElseIf fpOutputs.ActiveSheet.ActiveCell.Tag = "LYS Desired" Then
                        ' Lysine targets follow the same unit mapping as methionine.
                        Select Case My.Settings.AA_Supp_Tool_Units_Index
                            Case 0 'g/MP
                                workingC.LYS_Desired_perMP = CSng(fpOutputs.ActiveSheet.ActiveCell.Value)
                                FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "LYS_Desired_perMP", fpOutputs.ActiveSheet.ActiveCell.Value)
                            Case 1 'g
                                workingC.LYS_Desired_g = CSng(fpOutputs.ActiveSheet.ActiveCell.Value)
                                FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "LYS_Desired_g", fpOutputs.ActiveSheet.ActiveCell.Value)
                            Case 2 'g/Mcal
                                workingC.LYS_Desired_g_per_Mcal = CSng(fpOutputs.ActiveSheet.ActiveCell.Value)
                                FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "LYS_Desired_g_per_Mcal", fpOutputs.ActiveSheet.ActiveCell.Value)
                        End Select
                        Fill_AA_Supp_Tool_Tab_Data()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub fpOutputs_RowDragMove(sender As Object, e As FarPoint.Win.Spread.DragMoveEventArgs) Handles fpOutputs.RowDragMove
        ' Setting the flag while the row moves stops EditModeOn and EditModeOff from treating the
        ' drag as a cell edit.
        RowDragging = True
    End Sub

    Private Sub fpOutputs_RowDragMoveCompleted(sender As Object, e As DragMoveCompletedEventArgs) Handles fpOutputs.RowDragMoveCompleted
        Dim iCurIndex, iNewIndex As Integer
        Dim ro As RationOutput = Nothing
        Dim pro As RationOutput = Nothing
        Dim CattleRO As RationOutput
        Dim oldROs As List(Of RationOutput) = Nothing
        iCurIndex = e.FromIndex
        iNewIndex = e.ToIndex
        ' The drop index is limited to the last visible output. For example, with outputs 0 to 5
        ' visible and 6 to 9 hidden, a drop at 8 becomes 5.
        Dim iLastVisibleIndex As Integer = Get_Index_Of_Last_Visible_RO(workingC.RecipeOutputs)
        If iNewIndex > iLastVisibleIndex Then
            iNewIndex = iLastVisibleIndex
        End If

        ' A new RationOutput is filled field by field from the dragged one, and that copy is what
        ' gets inserted.
        ro = New RationOutput
        CattleRO = workingC.RecipeOutputs(iCurIndex)
        ro.Output = CattleRO.Output
        ro.SafeMinVal = CattleRO.SafeMinVal
        ro.MinVal = CattleRO.MinVal
        ro.MaxVal = CattleRO.MaxVal
        ro.SafeMaxVal = CattleRO.SafeMaxVal
        ro.InOpt = CattleRO.InOpt
        ro.Visible = CattleRO.Visible
        ro.MinColor = CattleRO.MinColor
        ro.MaxColor = CattleRO.MaxColor
        ro.Warning = CattleRO.Warning
        CattleRO = Nothing

        ' A copy of the list taken before the move serves as the before-state for the undoable
        ' action.
        oldROs = New List(Of RationOutput)(workingC.RecipeOutputs)

        ' The order of steps keeps both indexes valid. Moving down, inserting first leaves the
        ' item at iCurIndex in place: A,B,C,D from 0 to 2 gives A,B,A',C,D, then B,A',C,D. Moving
        ' up, removing first leaves iNewIndex unchanged: from 3 to 1 gives A,B,C, then A,D',B,C.
        If iCurIndex < iNewIndex Then
            'We are moving an item down in the list
            'First copy the moving item to the new position
            workingC.RecipeOutputs.Insert(iNewIndex, ro)
            'Now remove the moving item
            workingC.RecipeOutputs.RemoveAt(iCurIndex)
        Else
            'We are moving an item up in the list
            'First remove the moving item
            workingC.RecipeOutputs.RemoveAt(iCurIndex)
            'Now copy the moving item to the new position
            workingC.RecipeOutputs.Insert(iNewIndex, ro)
        End If
        ' Sheet row i is matched to output i, so each row's visibility and colour are set again
        ' after the reorder.
        If workingC.RecipeOutputs.Count > 0 Then
            LastVisibleRowEven = False
            For i As Integer = 0 To workingC.RecipeOutputs.Count - 1
                Dim Output_Sheet As SheetView = fpOutputs.Sheets(0)

                ' Visible rows get alternating even and odd colours, counted only over visible
                ' rows, so hidden rows do not break the pattern.
                If Not ShowAllOutputs Then
                    Output_Sheet.Rows(i).Visible = Me.workingC.RecipeOutputs(i).Visible
                    If workingC.RecipeOutputs(i).Visible Then
                        'row colors must alternate for the C1rptOutputs
                        If LastVisibleRowEven = False Then
                            Output_Sheet.Rows(i).BackColor = My.Settings.EvenRowColor
                            LastVisibleRowEven = True
                        Else
                            Output_Sheet.Rows(i).BackColor = My.Settings.OddRowColor
                            LastVisibleRowEven = False
                        End If
                    End If
                Else
                    ' When all outputs are shown, every row is visible, and outputs marked hidden
                    ' are tinted WhiteSmoke to set them apart.
                    Output_Sheet.Rows(i).Visible = True
                    If workingC.RecipeOutputs(i).Visible Then
                        Output_Sheet.Rows(i).BackColor = Color.White
                    Else
                        Output_Sheet.Rows(i).BackColor = Color.WhiteSmoke
                    End If
                End If

                Output_Sheet = Nothing
            Next
        End If
        ' The old and new lists are recorded as one action for the whole reorder.
        Action__Edit_Ration_Outputs(LocationName,
                                    CattleName,
                                    oldROs,
                                    workingC.RecipeOutputs,
                                    Action_Caller.Recipe_Screen,
                                    True)
        ' Each ration shot receives the new order through Set_Ration_Outputs.
        If RationShots.Count > 0 Then
            For i0 As Integer = 0 To RationShots.Count - 1
                RationShots(i0).Set_Ration_Outputs(workingC.RecipeOutputs)
            Next
        End If
        ' Both DMI row indexes are reset to -1 after the rows have moved.
        DMI_Output_Row = -1
        DMI_NRC_Output_Row = -1
        ' Left True so that the edit-mode-off event that follows is skipped and clears the flag;
        ' the saved value is cleared as well.
        RowDragging = True
        outputsHoldVal = Nothing
    End Sub

#Region "getters"
    ''' <summary>
    ''' Returns the highest index whose output is visible, or -1 when the list is empty or nothing
    ''' is visible. The return type is not declared, so the result comes back as an Object.
    ''' </summary>
    Private Function Get_Index_Of_Last_Visible_RO(ByVal ROs As List(Of RationOutput))
        Get_Index_Of_Last_Visible_RO = -1
        For i As Integer = 0 To ROs.Count - 1
            If ROs(i).Visible Then Get_Index_Of_Last_Visible_RO = i
        Next
    End Function
#End Region
#End Region
End Class

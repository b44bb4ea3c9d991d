' Event handlers on the mix form keep the Mix Outputs grid (fpMixOutputs) and the mix's MixOutputs
' list in step. Typed limits, checkbox clicks, a choice in the search dialog and row drags each
' rebuild one MixOutput record, write it into Mix, snapMix and orgMix, and pass it to
' Action__Edit_Mix_Output, or else save the new order through FarmDB_Set_Mix_Outputs, before the
' grid is redrawn. Form fields carry state between events: outputsHoldVal holds a cell's value
' from EditModeOn to EditModeOff, while RowDragging and EditingMixOutput stop the edit path from
' running during a drag or during a write already in progress. Menu items store the current
' outputs as user defaults, apply those defaults, or reset the values or the order to the
' Create_Default_Mix_Outputs list. The notes section fills the notes box and enables its buttons.
Option Strict Off
Option Explicit On
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "MixOutputs"
    'Added Dec 0f 2018 to integrate code from frmSearchMixoutputs
    Private Sub con_tsmSearch_MOs_Click(sender As Object, e As EventArgs) Handles con_tsmSearch_MOs.Click
        ' Builds one label per output in the same order as Mix.MixOutputs, or an empty list if the
        ' mix has none; the selection handler below uses the dialog's chosen index directly as a
        ' grid row index, so this order has to match the grid rows.
        Dim MO_Names As New List(Of String)
        If Mix.MixOutputs.Count > 0 Then
            For index = 0 To Mix.MixOutputs.Count - 1
                Dim outputKey = Mix.MixOutputs(index).Output
                Dim tempLabel = Get_Mix_Output_Label_DM(outputKey)
                MO_Names.Add(tempLabel)
            Next
        End If
        ' x puts the dialog to the right of the feeds grid, past the outputs grid's row header,
        ' plus a 30-pixel margin; y adds the parent, toolbar, form, grid and column-header offsets
        ' down to the bottom of cell (0,0), so the dialog opens under the first output row.
        Dim xLoc As Integer = fpMixFeeds.Left + fpMixFeeds.Width + fpMixOutputs.Left + fpMixOutputs.ActiveSheet.RowHeader.Columns(0).Width + 30
        Dim spreadCoords = fpMixOutputs.GetCellRectangle(0, 0, 0, 0)
        Dim yLoc As Integer = Me.Parent.Top + MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.Top + fpMixOutputs.Top + (fpMixOutputs.Sheets(0).ColumnHeader.Rows(0).Height) + spreadCoords.Y + spreadCoords.Height

        ' The dialog is kept in the form-level dlgSearchMOs field so that its MO_Selected event
        ' reaches the Handles clause below; ShowDialog blocks until the dialog closes.
        dlgSearchMOs = New frmSearchMixOutputs(MO_Names, xLoc, yLoc)
        dlgSearchMOs.SetUp()
        dlgSearchMOs.ShowDialog() 'modal window
    End Sub
    ''' <summary>
    ''' Runs when the search dialog reports a choice: it shows that row, reads its limits back into
    ''' stored units, marks it visible in every copy of the mix, then redraws the grid.
    ''' </summary>
    Private Sub dlgSearchMOs_MO_Selected(sender As Object, e As EventArgs) Handles dlgSearchMOs.MO_Selected
        Dim thisMOKey As String = dlgSearchMOs.Selected_MO
        Dim thisMOIndex As Integer = dlgSearchMOs.Selected_MO_Index
        Dim tab As Integer = Me.tabMix.SelectedIndex
        Dim fpOutputs As FpSpread
        ' Only the first tab's grid takes part; on any other tab the choice is ignored and nothing
        ' changes.
        Select Case tab
            Case 0
                fpOutputs = Me.fpMixOutputs
            Case Else
                Exit Sub
        End Select
        fpOutputs.ActiveSheet.Rows(thisMOIndex).Visible = True
        Dim moName As String = fpOutputs.ActiveSheet.Rows(thisMOIndex).Label
        Dim moOutput As String = fpOutputs.ActiveSheet.Cells(thisMOIndex, 0).Tag
        ' Columns 1, 2, 5 and 6 hold safe minimum, minimum, maximum and safe maximum, and column 7
        ' holds the InOpt flag; Grid_To_Stored undoes the display scaling before the values are
        ' stored.
        Dim safeMin As Single = Grid_To_Stored(moOutput, fpOutputs.ActiveSheet.Cells(thisMOIndex, 1).Value)
        Dim Min As Single = Grid_To_Stored(moOutput, fpOutputs.ActiveSheet.Cells(thisMOIndex, 2).Value)
        Dim Max As Single = Grid_To_Stored(moOutput, fpOutputs.ActiveSheet.Cells(thisMOIndex, 5).Value)
        Dim safeMax As Single = Grid_To_Stored(moOutput, fpOutputs.ActiveSheet.Cells(thisMOIndex, 6).Value)
        Dim InOpt As Boolean = fpOutputs.ActiveSheet.Cells(thisMOIndex, 7).Value
        ' Visible is forced to True so that the row stays shown when SetUp_Mix_Outputs rebuilds
        ' the grid from Mix.
        Dim Visible As Boolean = True
        Dim tmpMixOut As MixOutput
        tmpMixOut.Output = moOutput
        tmpMixOut.SafeMinVal = safeMin
        tmpMixOut.MinVal = Min
        tmpMixOut.MaxVal = Max
        tmpMixOut.SafeMaxVal = safeMax
        tmpMixOut.InOpt = InOpt
        tmpMixOut.Visible = Visible
        ' MixOutput is a structure (its fields are set without New), so each of the three copies
        ' gets its own value and none of them shares state with the others.
        Mix.Set_Mix_Output(tmpMixOut)
        snapMix.Set_Mix_Output(tmpMixOut)
        orgMix.Set_Mix_Output(tmpMixOut)
        Action__Edit_Mix_Output(Mix, _
                                moOutput, _
                                safeMin, _
                                Min, _
                                Max, _
                                safeMax, _
                                InOpt, _
                                Visible, _
                                Action_Caller.Mixes_Screen, _
                                True)
        ' The grid is rebuilt before the tab is resized, and the active cell is then placed on the
        ' found row's minimum column.
        Call SetUp_Mix_Outputs()
        Call Size_Mix_Tab(False)
        fpOutputs.ActiveSheet.SetActiveCell(thisMOIndex, 2)
    End Sub
    'EndAdd Dec 0f 2018 to integrate code from frmSearchMixoutputs
    'Added June 5, 2017 to integrate the Reorder frmReorderMixoutputs form
    Private Sub con_tsmReorderMOs_Click(sender As Object, e As EventArgs) Handles con_tsmReorderMOs.Click
        ' The reorder dialog works on Mix itself; its MOs_Reordered event, handled below,
        ' refreshes the grid and saves the order, and the tab is resized only after the dialog
        ' closes.
        dlgReorderMOs = New frmReorderMixOutputs(Mix)
        dlgReorderMOs.SetUp()
        dlgReorderMOs.ShowDialog()
        Call Size_Mix_Tab(False)
    End Sub
    Private Sub dlgReorderMOs_MOs_Reordered(sender As Object, e As EventArgs) Handles dlgReorderMOs.MOs_Reordered
        ' The grid is redrawn from the reordered list, and that same list is then saved as the
        ' mix's output order.
        Call SetUp_Mix_Outputs()
        Call FarmDB_Set_Mix_Outputs(Me.Mix, Me.Mix.MixOutputs)
    End Sub
    ' The inverse of SetUp_Mix_Output_Row, which shows these limits through DisplayPerWeight.
    Private Function Grid_To_Stored(moOutput As String, gridValue As Object) As Single
        ' Only NEl_3X and vitamins A, D and E go back through RetrievePerWeight; any other value
        ' is returned as it is, and because Option Strict is Off it is converted to Single
        ' implicitly, so an empty cell (Nothing) becomes 0.
        Select Case moOutput
            Case "NEl_3X", "VitA", "VitD", "VitE"
                Return RetrievePerWeight(CSng(gridValue)) 'Convert to per kilo
            Case Else
                Return gridValue
        End Select
    End Function
#End Region
#Region "Default Menu Bar"
    'Added June 6, 2018 to incorporate outputs default setting 
    Private Sub con_tsmSetAsDefaults_Click(sender As Object, e As EventArgs) Handles con_tsmSetAsDefaults.Click
        'User Prompt
        Dim Msg As String = RM.GetString("This action will make the current list of Mix Outputs Settings as the default for all new mixes.") & "  "
        Msg &= RM.GetString("Do you wish to continue?")
        ' Only Cancel aborts; if the user clicks OK, the current outputs become the defaults.
        Dim result As Integer = MsgBox(Msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Set Current Outputs as Default"))
        If result = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        'Add new defaults
        User_Default_MOs = New List(Of MixOutput)(Me.Mix.MixOutputs)
        Call Save_Default_Mix_Outputs()
        'Show the user where defaults are selected
        Msg = RM.GetString("The new Mix Output defaults have been set.")
        result = MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Mix Output Defaults Set"))
    End Sub
    Private Sub con_tsmApplyDefaults_Click(sender As Object, e As EventArgs) Handles con_tsmApplyDefaults.Click
        'User Prompt
        Dim Msg As String = RM.GetString("This action will apply the default Mix Outputs Settings to this mix.") & "  "
        Msg &= RM.GetString("Do you wish to continue?")
        Dim result As Integer = MsgBox(Msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Apply Default Outputs To This Mix"))
        If result = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        'Apply Default Outputs to Mix
        Action__Edit_Mix_Outputs(Mix, Mix.MixOutputs, User_Default_MOs, Action_Caller.Mixes_Screen, True)
        Call SetUp_Mix_Outputs()
        Call Size_Mix_Tab(False)
        'Show the user where defaults are selected
        Msg = RM.GetString("The Mix Outputs have been applied.")
        result = MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Current Outputs Applied"))
    End Sub

    Private Sub con_tsmResetOutputsToJALNENEXDefaults_Click(sender As Object, e As EventArgs) Handles con_tsmResetOutputsToJALNENEXDefaults.Click
        'Prompt the user
        Dim Msg As String = RM.GetString("This action will reset the Mix Outputs to the original JALNENEX defaults and apply them to this mix.") & "  "
        Msg &= RM.GetString("Do you wish to continue?")
        Dim result As Integer = MsgBox(Msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Reset Mix Outputs to JALNENEX Defaults"))
        If result = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' A fresh list from Create_Default_Mix_Outputs; the action gets the old and new lists, and
        ' then the mix's list is replaced outright before the redraw.
        Dim outputs As New List(Of MixOutput)(Create_Default_Mix_Outputs()) 'JALNENEX defaults
        Action__Edit_Mix_Outputs(Mix, Mix.MixOutputs, outputs, Action_Caller.Mixes_Screen, True)
        Mix.Set_Mix_Outputs(outputs)
        Call SetUp_Mix_Outputs()
        Call Size_Mix_Tab(False)
        'Show the user where defaults are selected
        Msg = RM.GetString("The Mix Outputs have been reset and applied.")
        result = MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Mix Outputs Reset and Applied"))

    End Sub

    Private Sub con_tsmResetOutputsOrderToJALNENEXDefaults_Click(sender As Object, e As EventArgs) Handles con_tsmResetOutputsOrderToJALNENEXDefaults.Click
        Dim Msg As String = RM.GetString("This action will reset the order of this group's Mix Outputs to the default order.") & "  "
        Msg &= RM.GetString("Do you wish to continue?")
        Dim result As Integer = MsgBox(Msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Reset Mix Outputs Order to JALNENEX Defaults"))
        If result = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' Walks the defaults in order and, for each default, appends every mix output with the
        ' same Output key, keeping its limits and flags. Example: mix [CP, DM, NDF] with defaults
        ' [DM, NDF, CP] gives [DM, NDF, CP]. A mix output with no matching default is left out of
        ' the new list.
        Dim Default_MOs As New List(Of MixOutput)(Create_Default_Mix_Outputs())
        Dim New_ReorderedMOs As New List(Of MixOutput)
        For dMO_index = 0 To Default_MOs.Count - 1
            Dim MyMO As New MixOutput
            For group_MO_index = 0 To Mix.MixOutputs.Count - 1
                If Mix.MixOutputs(group_MO_index).Output = Default_MOs(dMO_index).Output Then
                    MyMO = Mix.MixOutputs(group_MO_index)
                    New_ReorderedMOs.Add(MyMO)
                End If
            Next
        Next
        ' The new order is saved first and then applied to Mix; snapMix and orgMix keep their
        ' existing order.
        Call FarmDB_Set_Mix_Outputs(Me.Mix, New_ReorderedMOs)
        Mix.Set_Mix_Outputs(New_ReorderedMOs)
        Call SetUp_Mix_Outputs()
        Call Size_Mix_Tab(False)

        'Show the user where defaults are selected
        Msg = RM.GetString("The Mix Outputs Order has been reset.")
        result = MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Mix Outputs Re-Ordering Complete"))

    End Sub
    ''' <summary>
    ''' Handles the checkbox columns 7 (InOpt) and 8 (visible): it reads all four limits from the
    ''' row and takes the clicked column's new value from the active cell.
    ''' </summary>
    Private Sub fpMixOutputs_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles fpMixOutputs.ButtonClicked
        Dim rowIndex As Integer = e.Row
        Dim colIndex As Integer = e.Column
        Dim moName As String = Me.fpMixOutputs.ActiveSheet.Rows(rowIndex).Label
        Dim moOutput As String = Me.fpMixOutputs.ActiveSheet.Cells(rowIndex, 0).Tag
        Dim opVisible As Boolean
        Dim safeMin As Single
        Dim Min As Single
        Dim Max As Single
        Dim safeMax As Single
        Dim inOpt As Boolean
        Dim Visible As Boolean
        Dim Zebra As Boolean
        ' Zebra is set only when the active column is the visible column, and only then is the
        ' row's colour updated: white when visible, WhiteSmoke when hidden.
        If fpMixOutputs.ActiveSheet.ActiveCell.Column.Index = 8 Then
            Zebra = True
        Else
            Zebra = False
        End If
        safeMin = Grid_To_Stored(moOutput, Me.fpMixOutputs.ActiveSheet.Cells(rowIndex, 1).Value)
        Min = Grid_To_Stored(moOutput, Me.fpMixOutputs.ActiveSheet.Cells(rowIndex, 2).Value)
        Max = Grid_To_Stored(moOutput, Me.fpMixOutputs.ActiveSheet.Cells(rowIndex, 5).Value)
        safeMax = Grid_To_Stored(moOutput, Me.fpMixOutputs.ActiveSheet.Cells(rowIndex, 6).Value)
        ' For a column other than 7 or 8, inOpt and Visible keep their declared default of False.
        Select Case colIndex
            Case 7
                inOpt = fpMixOutputs.ActiveSheet.ActiveCell.Value
                Visible = Me.fpMixOutputs.ActiveSheet.Cells(rowIndex, 8).Value
            Case 8
                inOpt = Me.fpMixOutputs.ActiveSheet.Cells(rowIndex, 7).Value
                Visible = fpMixOutputs.ActiveSheet.ActiveCell.Value
        End Select
        Dim tmpMixOut As MixOutput
        tmpMixOut.Output = moOutput
        tmpMixOut.SafeMinVal = safeMin
        tmpMixOut.MinVal = Min
        tmpMixOut.MaxVal = Max
        tmpMixOut.SafeMaxVal = safeMax
        tmpMixOut.InOpt = inOpt
        tmpMixOut.Visible = Visible
        Mix.Set_Mix_Output(tmpMixOut)
        snapMix.Set_Mix_Output(tmpMixOut)
        orgMix.Set_Mix_Output(tmpMixOut)
        Action__Edit_Mix_Output(Mix, _
                                moOutput, _
                                safeMin, _
                                Min, _
                                Max, _
                                safeMax, _
                                inOpt, _
                                Visible, _
                                Action_Caller.Mixes_Screen, _
                                True)
        ' This colouring matches the one RowDragMoveCompleted uses when ShowAllOutputs is on.
        If Zebra Then
            If Visible Then
                fpMixOutputs.ActiveSheet.Rows(rowIndex).BackColor = Color.White
            Else
                fpMixOutputs.ActiveSheet.Rows(rowIndex).BackColor = Color.WhiteSmoke
            End If
        End If
    End Sub

    ''' <summary>
    ''' Because And binds tighter than Or, the test reads (RowHeader And ColumnHeader) Or
    ''' (ColumnHeader And Column = 0): a click on the corner cell or on column 0's header cancels
    ''' the normal click and opens the search dialog. It is skipped while EditingMixOutput is set.
    ''' </summary>
    Private Sub fpOutputs_CellClick(sender As Object, e As CellClickEventArgs) Handles fpMixOutputs.CellClick
        'Added June 5, 2017 to incorporate row dragging
        If Not EditingMixOutput Then
            If e.RowHeader And e.ColumnHeader Or (e.ColumnHeader And e.Column = 0) Then
                e.Cancel = True
                'Show MO search dialog
                Dim MO_Names As New List(Of String)
                If Mix.MixOutputs.Count > 0 Then
                    For index = 0 To Mix.MixOutputs.Count - 1
                        Dim outputKey = Mix.MixOutputs(index).Output
                        Dim tempLabel = Get_Mix_Output_Label_DM(outputKey)
                        MO_Names.Add(tempLabel)
                    Next
                End If
                Dim xLoc As Integer = fpMixFeeds.Left + fpMixFeeds.Width + fpMixOutputs.Left + fpMixOutputs.ActiveSheet.RowHeader.Columns(0).Width + 30
                Dim spreadCoords = fpMixOutputs.GetCellRectangle(0, 0, 0, 0)
                Dim yLoc As Integer = Me.Parent.Top + MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.Top + fpMixOutputs.Top + (fpMixOutputs.Sheets(0).ColumnHeader.Rows(0).Height) + spreadCoords.Y + spreadCoords.Height

                dlgSearchMOs = New frmSearchMixOutputs(MO_Names, xLoc, yLoc)
                dlgSearchMOs.SetUp()
                dlgSearchMOs.ShowDialog() 'modal window
            End If
        End If
        'EndAdd June 5, 2017 to incorporate row dragging
    End Sub

    ''' <summary>
    ''' Stores the value the cell held when editing began, unless a row drag is under way;
    ''' EditModeOff compares the final value against it.
    ''' </summary>
    Private Sub fpOutputs_EditModeOn(sender As Object, e As EventArgs) Handles fpMixOutputs.EditModeOn
        Dim rowIndex As Integer = CType(sender, FpSpread).ActiveSheet.ActiveCell.Row.Index
        'Added June 5, 2017 to incorporate row dragging
        If Not RowDragging Then
            outputsHoldVal = CType(sender, FpSpread).ActiveSheet.ActiveCell.Value
        End If
        'End Add June 5, 2017 to incorporate row dragging
    End Sub

    Private Sub fpOutputs_EditModeOff(sender As Object, e As EventArgs) Handles fpMixOutputs.EditModeOff
        Dim WhatHappened As String = "OK"
        'Added June 5, 2017 to incorporate row dragging
        If RowDragging Then
            RowDragging = False
            Exit Sub
        End If
        'End Add June 5, 2017 to incorporate row dragging

        If curScreen <> "Mixes" Then
            outputsHoldVal = Nothing
            Exit Sub
        End If
        ' With no held value (for example, when editing began during a drag) the edit is ignored.
        If outputsHoldVal IsNot Nothing Then
            ' Columns 7 and up are compared as Boolean and the rest as Single. If the value is
            ' unchanged, for example 12 retyped as 12.0, the handler exits before any record is
            ' written.
            If CType(sender, FpSpread).ActiveSheet.ActiveCell.Column.Index >= 7 Then
                If CBool(CType(sender, FpSpread).ActiveSheet.ActiveCell.Value) = CBool(outputsHoldVal) Then
                    outputsHoldVal = Nothing
                    Exit Sub 'No change
                End If
            Else
                If CSng(CType(sender, FpSpread).ActiveSheet.ActiveCell.Value) = CSng(outputsHoldVal) Then
                    outputsHoldVal = Nothing
                    Exit Sub 'No change
                End If
            End If

            ' Outputs_Input_Check returns "OK" after it has applied the edit, or the message text
            ' for an invalid entry; on OK only this row is redrawn, otherwise the cell gets back
            ' its held value and the message is shown.
            WhatHappened = Outputs_Input_Check(CType(sender, FpSpread), _
                                               CType(sender, FpSpread).ActiveSheet.ActiveCell)

            'What did Outputs_Input_Check tell us->
            If WhatHappened = "OK" Or WhatHappened = "EXIT" Then
                Dim rowIndex As Integer = CType(sender, FpSpread).ActiveSheet.ActiveCell.Row.Index
                Call SetUp_Mix_Output_Row(fpMixOutputs, rowIndex)
            Else
                'to cover and invalid entry
                CType(sender, FpSpread).ActiveSheet.ActiveCell.Value = outputsHoldVal
                Dim result As Integer = MsgBox(WhatHappened, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
            End If
        End If

    End Sub

    'Mix Output Spread Edits

    'Added June 5, 2017 to incorporate row dragging
    Private Sub fpOutputs_RowDragMove(sender As Object, e As DragMoveEventArgs) Handles fpMixOutputs.RowDragMove
        RowDragging = True
    End Sub

    ''' <summary>
    ''' Moves the dragged record within both Mix.MixOutputs and snapMix.MixOutputs, recolours the
    ''' rows, saves the order, and then refreshes the grids.
    ''' </summary>
    Private Sub fpOutputs_RowDragMoveCompleted(sender As Object, e As DragMoveCompletedEventArgs) Handles fpMixOutputs.RowDragMoveCompleted
        Dim fromIndex As Integer = e.FromIndex
        Dim toIndex As Integer = e.ToIndex
        Dim HasReachedEndOfList As Boolean = False

        ' Assigning Nothing resets the structure to its default field values before the source
        ' record's fields are copied in.
        Dim MoveFromMO As New MixOutput
        MoveFromMO = Nothing
        With Mix.MixOutputs(fromIndex)
            MoveFromMO.Output = .Output
            MoveFromMO.SafeMinVal = .SafeMinVal
            MoveFromMO.MinVal = .MinVal
            MoveFromMO.MaxVal = .MaxVal
            MoveFromMO.SafeMaxVal = .SafeMaxVal
            MoveFromMO.InOpt = .InOpt
            MoveFromMO.Visible = .Visible
        End With

        Dim MyListMO As New List(Of MixOutput)(Mix.MixOutputs)
        'Moving row down one in list changes the index of the second row. We need to take this into account.
        'If at end of list, adjust toIndex to just past the last index
        If toIndex > Mix.MixOutputs.Count - 1 Then
            toIndex = Mix.MixOutputs.Count
            HasReachedEndOfList = True
        End If
        ' Moving down inserts before it removes, so fromIndex still points at the original.
        ' Example: [A,B,C,D] from 1 to 3 gives [A,B,C,B,D] and then [A,C,B,D]. Moving up from 3 to
        ' 1 removes first: [A,B,C] and then [A,D,B,C].
        If fromIndex < toIndex Then
            'move down
            Mix.MixOutputs.Insert(toIndex, MoveFromMO)
            Mix.MixOutputs.RemoveAt(fromIndex)
            snapMix.MixOutputs.Insert(toIndex, MoveFromMO)
            snapMix.MixOutputs.RemoveAt(fromIndex)
        Else
            'move up
            Mix.MixOutputs.RemoveAt(fromIndex)
            Mix.MixOutputs.Insert(toIndex, MoveFromMO)
            snapMix.MixOutputs.RemoveAt(fromIndex)
            snapMix.MixOutputs.Insert(toIndex, MoveFromMO)
        End If
        ' When outputs are not all shown, hidden rows are collapsed and only visible rows
        ' alternate, starting with EvenRowColor, so a hidden row does not break the stripes; with
        ' ShowAllOutputs every row is shown, with visible ones white and hidden ones WhiteSmoke.
        If Mix.MixOutputs.Count > 0 Then
            LastVisibleRowEven = False
            For index = 0 To Mix.MixOutputs.Count - 1
                Dim showRow As SheetView = CType(sender, FpSpread).Sheets(0)
                If Not ShowAllOutputs Then
                    showRow.Rows(index).Visible = Mix.MixOutputs(index).Visible
                    'Alternate row backcolor to simulate zebra striping
                    If Mix.MixOutputs(index).Visible Then
                        If Not LastVisibleRowEven Then
                            'Set this row to EvenRowColor
                            showRow.Rows(index).BackColor = My.Settings.EvenRowColor
                            LastVisibleRowEven = True
                        Else
                            'Set this row to OddRowColor
                            showRow.Rows(index).BackColor = My.Settings.OddRowColor
                            LastVisibleRowEven = False
                        End If
                    End If
                Else
                    showRow.Rows(index).Visible = True
                    If Mix.MixOutputs(index).Visible Then
                        showRow.Rows(index).BackColor = Color.White
                    Else
                        showRow.Rows(index).BackColor = Color.WhiteSmoke
                    End If
                End If
                showRow = Nothing
            Next
        End If
        Call FarmDB_Set_Mix_Outputs(Me.Mix, Me.Mix.MixOutputs)
        ' Cleared, and with outputsHoldVal reset the EditModeOff which may follow the drop does
        ' not check a cell.
        RowDragging = False
        outputsHoldVal = Nothing
        ' For a drop inside the list, tab 0 refreshes fpMixOutputs2 and tab 2 refreshes
        ' fpMixOutputs, and any other tab refreshes neither; a drop at the end rebuilds both grids
        ' and resizes the tab.
        If Not HasReachedEndOfList Then
            Select Case tabMix.SelectedIndex
                Case 0
                    Call SetUp_Mix_Outputs_Spread(fpMixOutputs2, True) 'Ordered
                Case 2
                    Call SetUp_Mix_Outputs_Spread(fpMixOutputs, False) 'Standard
            End Select
        Else
            Call SetUp_Mix_Outputs_Spread(fpMixOutputs, False) 'Standard
            Call SetUp_Mix_Outputs_Spread(fpMixOutputs2, True) 'Ordered
            Call Size_Mix_Tab(False)
        End If
    End Sub

    ''' <summary>
    ''' Validates a typed limit and applies it. The active cell and the row's four limits are
    ''' converted to stored units, the edited limit is replaced, and the other limits are pushed
    ''' into line with it, before the record is written everywhere and "OK" or a message text is
    ''' returned.
    ''' </summary>
    Private Function Outputs_Input_Check(fpMixOutputs As FpSpread, _
                                         OutputCell As Cell) As String
        'If EditingMixOutput then exit sub
        If EditingMixOutput Then
            Exit Function
        End If

        Dim rowIndex As Integer = fpMixOutputs.ActiveSheet.ActiveCell.Row.Index
        Dim colIndex As Integer = fpMixOutputs.ActiveSheet.ActiveCell.Column.Index
        Dim moName As String = fpMixOutputs.ActiveSheet.Rows(rowIndex).Label
        Dim moOutput As String = fpMixOutputs.ActiveSheet.Cells(rowIndex, 0).Tag
        Dim cellValue As Object '1/30/18 changed from sgl variable as the cel may contain a boolean
        Dim opVisible As Boolean
        Dim safeMin As Single
        Dim Min As Single
        Dim Max As Single
        Dim safeMax As Single
        Dim inOpt As Boolean
        Dim Visible As Boolean
        Dim Zebra As Boolean
        If fpMixOutputs.ActiveSheet.ActiveCell.Column.Index = 8 Then
            Zebra = True
        Else
            Zebra = False
        End If
        'Sel-incl checkbox and visible will always be editable
        Select Case colIndex
            ' The checkbox columns are accepted at once; their values are applied in
            ' fpMixOutputs_ButtonClicked.
            Case Is >= 7
                Outputs_Input_Check = "OK"
                Exit Function
            Case Else
        End Select
        '1/30/18 Save column Index
        Dim ccc As Integer = fpMixOutputs.ActiveSheet.ActiveCell.Column.Index
        'End 1/30/18 changes
        inOpt = fpMixOutputs.ActiveSheet.Cells(rowIndex, 7).Value
        Visible = fpMixOutputs.ActiveSheet.Cells(rowIndex, 8).Value
        ' NEl_3X goes through RetrievePerWeight and then RetrieveEnergy, vitamins A, D and E
        ' through RetrievePerWeight only, and every other output is read as it stands.
        Select Case moOutput
            Case "NEl_3X"
                '1/30/18  Values could be numeric or boolean
                If fpMixOutputs.ActiveSheet.ActiveCell.Column.Index < 7 Then '1/30/18  Added value could be numeric or boolean
                    cellValue = RetrieveEnergy(RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.ActiveCell.Value))) 'Convert to Mcal/kg
                Else
                    cellValue = CBool(fpMixOutputs.ActiveSheet.ActiveCell.Value) '1/30/18  Added
                End If

                safeMin = RetrieveEnergy(RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.Cells(rowIndex, 1).Value))) 'Convert to Mcal/kg
                Min = RetrieveEnergy(RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.Cells(rowIndex, 2).Value))) 'Convert to Mcal/kg
                Max = RetrieveEnergy(RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.Cells(rowIndex, 5).Value))) 'Convert to Mcal/kg
                safeMax = RetrieveEnergy(RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.Cells(rowIndex, 6).Value))) 'Convert to Mcal/kg
            Case "VitA", "VitD", "VitE"
                '1/30/18  Values could be numeric or boolean
                If fpMixOutputs.ActiveSheet.ActiveCell.Column.Index < 7 Then '1/30/18  Added value could be numeric or boolean
                    cellValue = RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.ActiveCell.Value)) 'Convert to per kilo 
                Else
                    cellValue = CBool(fpMixOutputs.ActiveSheet.ActiveCell.Value) '1/30/18  Added
                End If

                safeMin = RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.Cells(rowIndex, 1).Value)) 'Convert to per kilo
                Min = RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.Cells(rowIndex, 2).Value)) 'Convert to per kilo
                Max = RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.Cells(rowIndex, 5).Value)) 'Convert to per kilo
                safeMax = RetrievePerWeight(CSng(fpMixOutputs.ActiveSheet.Cells(rowIndex, 6).Value)) 'Convert to per kilo
            Case Else 'The rest
                '1/30/18  Added, values could be numeric or boolean
                If fpMixOutputs.ActiveSheet.ActiveCell.Column.Index < 7 Then '1/30/18  Added value could be numeric or boolean
                    cellValue = CSng(fpMixOutputs.ActiveSheet.ActiveCell.Value)
                Else
                    cellValue = CBool(fpMixOutputs.ActiveSheet.ActiveCell.Value) '1/30/18  Added
                End If
                ' Under Option Strict Off the object cell values are converted to Single
                ' implicitly.
                safeMin = fpMixOutputs.ActiveSheet.Cells(rowIndex, 1).Value
                Min = fpMixOutputs.ActiveSheet.Cells(rowIndex, 2).Value
                Max = fpMixOutputs.ActiveSheet.Cells(rowIndex, 5).Value
                safeMax = fpMixOutputs.ActiveSheet.Cells(rowIndex, 6).Value
        End Select
        '1/30/18  Change original value with the new cellValue
        Select Case ccc '1/30/18  Changed due to switch to cellValue
            Case 1
                safeMin = CSng(cellValue)
            Case 2
                Min = CSng(cellValue)
            Case 5
                Max = CSng(cellValue)
            Case 6
                safeMax = CSng(cellValue)
        End Select

        If Zebra Then
            If Visible Then
                fpMixOutputs.ActiveSheet.Rows(rowIndex).BackColor = Color.White
            Else
                fpMixOutputs.ActiveSheet.Rows(rowIndex).BackColor = Color.WhiteSmoke
            End If
        End If
        ' NaN is turned into 0 before the ordering checks, because every comparison with NaN is
        ' False and the adjustments below would otherwise do nothing.
        If Single.IsNaN(safeMin) Then safeMin = 0
        If Single.IsNaN(Min) Then Min = 0
        If Single.IsNaN(Max) Then Max = 0
        If Single.IsNaN(safeMax) Then safeMax = 0

        ' Example with limits 2/3/8/9: typing Min 5 gives 5/5/8/9, since safeMin follows Min;
        ' typing Max 1 gives 1/1/1/1; typing safeMin 4 gives 4/4/8/9.
        Select Case ccc
            Case 1 'user changed safeMin
                'Adjust other outputs to match
                If Min < safeMin Then Min = safeMin
                If Max < safeMin Then Max = safeMin
                If safeMax < safeMin Then safeMax = safeMin
            Case 2 'user changed Min
                safeMin = Min
                'Adjust other outputs to match
                If Max < Min Then Max = Min
                If safeMax < Min Then safeMax = Min
            Case 5 'user changed Max
                'Adjust other outputs to match
                If safeMin > Max Then safeMin = Max
                If Min > Max Then Min = Max
                safeMax = Max
            Case 6 'user changed safeMax
                'Adjust other outputs to match
                If safeMax < safeMin Then safeMin = safeMax
                If safeMax < Min Then Min = safeMax
                If safeMax < Max Then Max = safeMax
        End Select
        ' Checked after the adjustments, so a change that drags DM's minimum down to 0 (for
        ' example, Max set to 0) is also rejected; the caller then restores the old cell value.
        If moOutput = "DM" AndAlso Min = 0 Then
            Outputs_Input_Check = RM.GetString("The minimum value of DM must be greater than zero.")
            Exit Function
        End If
        ' Set while the record is written, so fpOutputs_CellClick and any nested call to this
        ' function ignore events raised meanwhile.
        EditingMixOutput = True

        Dim tmpMixOut As MixOutput
        tmpMixOut.Output = moOutput
        tmpMixOut.SafeMinVal = safeMin
        tmpMixOut.MinVal = Min
        tmpMixOut.MaxVal = Max
        tmpMixOut.SafeMaxVal = safeMax
        tmpMixOut.InOpt = inOpt
        tmpMixOut.Visible = Visible
        Mix.Set_Mix_Output(tmpMixOut)
        snapMix.Set_Mix_Output(tmpMixOut)
        orgMix.Set_Mix_Output(tmpMixOut)
        Action__Edit_Mix_Output(Mix, _
                                moOutput, _
                                safeMin, _
                                Min, _
                                Max, _
                                safeMax, _
                                inOpt, _
                                Visible, _
                                Action_Caller.Mixes_Screen, _
                                True)
        EditingMixOutput = False
        Outputs_Input_Check = "OK"
    End Function
#End Region
#Region "Notes"
    ''' <summary>
    ''' Loads the note from Farm(Mix.ID) when the mix has an ID; with an empty ID the box is emptied
    ''' and disabled and the panel is hidden. Afterwards the box is editable only if it is not
    ''' padlocked and Display_Formula is True, and these checks can re-enable it even when the panel
    ''' is hidden.
    ''' </summary>
    Public Sub SetUp_Note()
        If IsNothing(Mix) Then Exit Sub
        Dim strNote As String
        Select Case Mix.ID
            Case Is <> ""
                strNote = Farm(Mix.ID).Notes
                txtNotes.Enabled = True
                tlpNotes.Visible = True
            Case Else
                strNote = ""
                txtNotes.Enabled = False
                tlpNotes.Visible = False
        End Select
        ' Setting Text can raise TextChanged, which enables Save and Cancel, so both buttons are
        ' disabled after the text is loaded.
        txtNotes.Text = strNote
        btnNotes_Save.Enabled = False
        btnNotes_Cancel.Enabled = False
        If Not Padlocked Then
            txtNotes.Enabled = True
        Else
            txtNotes.Enabled = False
        End If

        If Not Display_Formula Then
            txtNotes.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Any change to the text, whether typed or set in code, enables saving or cancelling the note.
    ''' </summary>
    Private Sub txtNotes_TextChanged(sender As Object, e As EventArgs) Handles txtNotes.TextChanged
        btnNotes_Save.Enabled = True
        btnNotes_Cancel.Enabled = True
    End Sub
#End Region

End Class

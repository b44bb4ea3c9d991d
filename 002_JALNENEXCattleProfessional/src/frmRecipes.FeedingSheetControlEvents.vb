' Keeps the recipe form's feeding-sheet settings in step with the working cattle record. Each
' handler runs only when SettingUp_FeedingSheet is False, so values loaded into the controls by
' code are not written back. An active handler copies the control's value onto workingC, saves
' that single field through FarmDB_Edit_Cattle_SingleInput, lets pending window messages run, and
' then redraws. The grid handlers also keep the totals row in place during sorting, and rebuild
' the feed-ID order after rows are dragged.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


#Region "Feeding Sheet"
#Region "Feeding Sheet Measurement"

#Region "Group Box: Required Amounts"
#Region "cboBy"
    ''' <summary>
    ''' Changing the "by" mode rebuilds the whole feeding-sheet tab, not just the grid, because the
    ''' mode can affect more than the grid rows.
    ''' </summary>
    Private Sub cboBy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBy.SelectedIndexChanged
        If Not SettingUp_FeedingSheet Then
            workingC.FeedingSheet_By = cboBy.SelectedIndex
            ' The field name string must match the stored column name, because it selects which
            ' single value is saved for this cattle record.
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_By", cboBy.SelectedIndex)
            Application.DoEvents()

            SetUp_Feeding_Sheet_Tab()
        End If
    End Sub
#End Region
#Region "Nudes"
    Private Sub nudNumOrAmt_ValueChanged(sender As Object, e As EventArgs) Handles nudNumOrAmt.ValueChanged
        If Not SettingUp_FeedingSheet Then


            ' Bringing the value back inside Minimum..Maximum before converting means an
            ' out-of-range value is never copied onto workingC.
            If nudNumOrAmt.Value < nudNumOrAmt.Minimum Then
                nudNumOrAmt.Value = nudNumOrAmt.Minimum
            ElseIf nudNumOrAmt.Value > nudNumOrAmt.Maximum Then
                nudNumOrAmt.Value = nudNumOrAmt.Maximum
            End If
            ' CInt rounds a fractional value to the nearest whole number, with halves going to the
            ' even number, so 2.5 becomes 2 and 3.5 becomes 4.
            workingC.FeedingSheet_Amount = CInt(nudNumOrAmt.Value)

            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_Amount", nudNumOrAmt.Value)
            Application.DoEvents()

            ' Only the grid is rebuilt here, so the other tab controls keep their current values.
            SetUp_FeedingSheet_Grid()
        End If
    End Sub
    ''' <summary>
    ''' Follows the same clamp, copy, save and redraw steps as nudNumOrAmt, applied to the
    ''' per-intake figure.
    ''' </summary>
    Private Sub nudDailyIntake_ValueChanged(sender As Object, e As EventArgs) Handles nudDailyIntake.ValueChanged
        If Not SettingUp_FeedingSheet Then
            If nudDailyIntake.Value < nudDailyIntake.Minimum Then
                nudDailyIntake.Value = nudDailyIntake.Minimum
            ElseIf nudDailyIntake.Value > nudDailyIntake.Maximum Then
                nudDailyIntake.Value = nudDailyIntake.Maximum
            End If
            workingC.FeedingSheet_perIntake = CInt(nudDailyIntake.Value)
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_perIntake", nudDailyIntake.Value)
            Application.DoEvents()
            SetUp_FeedingSheet_Grid()
        End If
    End Sub
#End Region
#End Region

#Region "nud Increase"
    ''' <summary>
    ''' Stores the increment size and then redraws the grid with it.
    ''' </summary>
    Private Sub nudIncrement_ValueChanged(sender As Object, e As EventArgs) Handles nudIncrement.ValueChanged
        If Not SettingUp_FeedingSheet Then
            If nudIncrement.Value < nudIncrement.Minimum Then
                nudIncrement.Value = nudIncrement.Minimum
            ElseIf nudIncrement.Value > nudIncrement.Maximum Then
                nudIncrement.Value = nudIncrement.Maximum
            End If
            workingC.FeedingSheet_Increment = CInt(nudIncrement.Value)
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_Increment", nudIncrement.Value)
            Application.DoEvents()
            SetUp_FeedingSheet_Grid()
        End If
    End Sub
    ''' <summary>
    ''' Stores the number of increments and then redraws the grid with it.
    ''' </summary>
    Private Sub nudNumIncrements_ValueChanged(sender As Object, e As EventArgs) Handles nudNumIncrements.ValueChanged
        If Not SettingUp_FeedingSheet Then
            If nudNumIncrements.Value < nudNumIncrements.Minimum Then
                nudNumIncrements.Value = nudNumIncrements.Minimum
            ElseIf nudNumIncrements.Value > nudNumIncrements.Maximum Then
                nudNumIncrements.Value = nudNumIncrements.Maximum
            End If
            workingC.FeedingSheet_NumIncrements = CInt(nudNumIncrements.Value)
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_NumIncrements", nudNumIncrements.Value)
            Application.DoEvents()
            SetUp_FeedingSheet_Grid()
        End If
    End Sub
#End Region
#End Region

#Region "Feeding Sheet Rounding"

#Region "cbos: Rounding"
    ''' <summary>
    ''' The four rounding handlers each store the selected list index as the rounding choice for one
    ''' feed group, then redraw the grid.
    ''' </summary>
    Private Sub cboForageRounding_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboForageRounding.SelectedIndexChanged
        If Not SettingUp_FeedingSheet Then
            workingC.FeedingSheet_ForageRounding = cboForageRounding.SelectedIndex
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_ForageRounding", cboForageRounding.SelectedIndex)
            Application.DoEvents()
            SetUp_FeedingSheet_Grid()
        End If
    End Sub
    Private Sub cboConcentrateRounding_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboConcentrateRounding.SelectedIndexChanged
        If Not SettingUp_FeedingSheet Then
            workingC.FeedingSheet_ConcentrateRounding = cboConcentrateRounding.SelectedIndex
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_ConcentrateRounding", cboConcentrateRounding.SelectedIndex)
            Application.DoEvents()
            SetUp_FeedingSheet_Grid()
        End If
    End Sub
    Private Sub cboMineralRounding_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMineralRounding.SelectedIndexChanged
        If Not SettingUp_FeedingSheet Then
            workingC.FeedingSheet_MineralRounding = cboMineralRounding.SelectedIndex
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_MineralRounding", cboMineralRounding.SelectedIndex)
            Application.DoEvents()
            SetUp_FeedingSheet_Grid()
        End If
    End Sub
    Private Sub cboCompositesRounding_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCompositesRounding.SelectedIndexChanged
        If Not SettingUp_FeedingSheet Then
            workingC.FeedingSheet_CompositeRounding = cboCompositesRounding.SelectedIndex
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_CompositeRounding", cboCompositesRounding.SelectedIndex)
            Application.DoEvents()

            SetUp_FeedingSheet_Grid()
        End If
    End Sub
#End Region

#End Region

#Region "Feeding Sheet Grid"

#Region "Feeding Sheet Sorting"
    ''' <summary>
    ''' Replaces the grid's built-in column sort so that only the rows above the totals row are
    ''' reordered.
    ''' </summary>
    Private Sub fpFeedingSheet_AutoSortingColumn(sender As Object, e As FarPoint.Win.Spread.AutoSortingColumnEventArgs) Handles fpFeedingSheet.AutoSortingColumn
        Dim TotalsRowIndex As Integer
        Dim SortInfoArr(1) As FarPoint.Win.Spread.SortInfo
        SortInfoArr(0) = New FarPoint.Win.Spread.SortInfo(e.Column, e.Ascending, System.Collections.Comparer.Default)

        ' The totals row is found by comparing the trimmed first-column text with the localized
        ' "Totals" string, so it is found in any display language.
        For i = 0 To fpFeedingSheet.Sheets(0).Rows.Count - 1
            If Trim(fpFeedingSheet.Sheets(0).Cells(i, 0).Text) = RM.GetString("Totals") Then
                TotalsRowIndex = i
                Exit For
            End If
        Next

        ' SortRows takes a start row and a row count, so a totals row at index 5 sorts rows 0 to
        ' 4. If no totals row is found, the count stays 0 and nothing is sorted.
        fpFeedingSheet.Sheets(0).SortRows(0, TotalsRowIndex, SortInfoArr)
        ' Cancelling stops the default sort, which would otherwise move the totals row along with
        ' the feed rows.
        e.Cancel = True
    End Sub
#End Region

#Region "Feeding Sheet Drag Drop"
#Region "Row Dragged Drop: Feeding Sheet - prevent totals being moved"
    Private Sub fpFeedingSheet_RowDragMoveCompleted(sender As Object, e As DragMoveCompletedEventArgs) Handles fpFeedingSheet.RowDragMoveCompleted

        ' With no feed IDs there is no order to rebuild, so the handler leaves the grid as it is.
        If IsNothing(FeedingSheet_FeedIDs) OrElse FeedingSheet_FeedIDs.Count = 0 Then Exit Sub

        ' Rebuilds the ID list from scratch so it matches the row order on screen after the drag.
        FeedingSheet_FeedIDs = New List(Of String)

        With fpFeedingSheet.Sheets(0)

            For i = 0 To .Rows.Count - 1
                ' Rows whose Tag is empty or Nothing are skipped, so only tagged feed rows go into
                ' the list.
                If .Rows(i).Tag <> "" Then
                    FeedingSheet_FeedIDs.Add(CStr(.Rows(i).Tag))
                End If
            Next
        End With

        Application.DoEvents()

        ' The grid is redrawn after FeedingSheet_FeedIDs has been replaced, so the redraw sees the
        ' new order.
        SetUp_FeedingSheet_Grid()
    End Sub

#End Region
#End Region

#Region "Feeding Sheet Language"

    ''' <summary>
    ''' Unlike the handlers above, this one saves whenever the check state changes, including
    ''' changes made by code. It does not redraw the grid, because the language choice is only
    ''' stored on the record.
    ''' </summary>
    Private Sub chkSpanishFeedingSheets_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpanishFeedingSheets.CheckedChanged
        workingC.Print_Feeding_Sheet_In_Spanish = chkSpanishFeedingSheets.Checked
        FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "Print_Feeding_Sheet_In_Spanish", chkSpanishFeedingSheets.Checked)
    End Sub


#End Region
#End Region


#End Region

End Class

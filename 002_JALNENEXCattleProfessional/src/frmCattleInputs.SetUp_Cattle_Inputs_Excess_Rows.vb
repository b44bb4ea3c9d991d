' Pads the fpCattleInputs grid with locked filler rows so the sheet fills the visible area, and
' sets its vertical scroll bar policy. It reads the form's LastRow to know where real data ends
' and uses AppearanceFunctions.NumRowsToFit for the target row count.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmCattleInputs
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

#End Region

#Region "Class Programs"

    Public Sub SetUp_Cattle_Inputs_Excess_Rows()
        Dim NumVisibleRows As Integer = AppearanceFunctions.NumRowsToFit(fpCattleInputs)
        Dim RowCount As Integer
        Dim AddRow As Integer = 0
        'Set the number of visible rows
        If fpCattleInputs.ActiveSheet.Rows.Count > 0 Then
            RowCount = 0
            For loopCntr As Integer = 0 To fpCattleInputs.ActiveSheet.Rows.Count - 1
                ' Only visible rows up to LastRow are counted, so hidden rows and earlier padding
                ' don't count toward filling the view.
                If loopCntr <= LastRow Then
                    If fpCattleInputs.ActiveSheet.Rows(loopCntr).Visible = True Then
                        RowCount += 1
                    End If
                End If
            Next
            'Set the number of visible rows
            If RowCount < NumVisibleRows Then
                AddRow = NumVisibleRows - RowCount
                ' Resizing from LastRow drops any old filler past it before adding new rows. For
                ' example, 20 fit, LastRow 14 and 12 visible rows give AddRow 8, so the count
                ' becomes 23 and rows 15 to 22 are locked.
                fpCattleInputs.ActiveSheet.Rows.Count = LastRow + 1 + AddRow
                For AddCntr As Integer = LastRow + 1 To LastRow + AddRow
                    fpCattleInputs.ActiveSheet.Rows(AddCntr).Locked = True
                Next
                fpCattleInputs.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpCattleInputs.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            fpCattleInputs.ActiveSheet.Rows.Count = 0
            fpCattleInputs.ActiveSheet.Rows.Count = NumVisibleRows
            ' An empty sheet gets blank row labels and locked first-column cells, so filler rows
            ' show no numbers and can't be edited.
            For Cntr As Integer = 0 To NumVisibleRows - 1
                fpCattleInputs.ActiveSheet.RowHeader.Rows(Cntr).Label = " "
                fpCattleInputs.ActiveSheet.Cells(Cntr, 0).Text = " "
                fpCattleInputs.ActiveSheet.Cells(Cntr, 0).Locked = True
            Next
            fpCattleInputs.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        End If
    End Sub

#End Region

End Class

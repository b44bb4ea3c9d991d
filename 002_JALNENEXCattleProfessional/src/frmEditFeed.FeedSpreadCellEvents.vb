' Handles cell events on the first sheet of the feed grid: it clears non-numeric text from column
' 2 on click, saves the active cell's value when editing starts, and checks that value when
' editing ends. EditModeOn stores the starting value in Feeds_holdVal. EditModeOff puts it back
' when Input_Check returns anything but "OK", then clears it. The row's Tag, not its position,
' decides which rules apply.
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode
Imports JALNENEX.Cattle.Professional.mod_AuditLogMain.clsAuditLog
Imports JALNENEX.Cattle.Professional.mod_AuditLogMain

Partial Public Class frmEditFeed
    Inherits System.Windows.Forms.Form

    'This routine handles the screen functions
    Private Sub fpFeed_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeed.CellClick
        Dim Row As Integer = e.Row
        Dim Column As Integer = e.Column

        ' Rows tagged with these text fields are left as they are; every other row is treated as
        ' numeric.
        Select Case CStr(fpFeed.Sheets(0).Rows(Row).Tag)
            Case "Feed Name", "Source", "Source ID", "Mill_ID", "Feed Type", "Edited By",
                 "Purchased", "Working Price", "Last Update Date", "Price Last Update Date", "Lab", "LabSampleID", "LabSubmissionDate"
                Exit Select

            Case Else
                'Clear invalid entries from numeric columns
                If Column = 2 Then
                    ' For example, "abc" typed into column 2 of a numeric row is blanked on the
                    ' next click.
                    If Not IsNumeric(fpFeed.Sheets(0).Cells(Row, Column).Value) Then  'Look for character data
                        fpFeed.Sheets(0).Cells(Row, Column).Text = ""
                    End If
                End If
        End Select

    End Sub

    'This routine handles the insert of data
    Private Sub fpFeed_EditModeOn(sender As Object, e As EventArgs) Handles fpFeed.EditModeOn
        Dim Row As Integer = Me.fpFeed.ActiveSheet.ActiveCell.Row.Index
        Dim Column As Integer = Me.fpFeed.ActiveSheet.ActiveCell.Column.Index
        Dim lCalcIndex As String

        lCalcIndex = CStr(Me.fpFeed.ActiveSheet.Rows(Row).Tag)

        'Save original data for validation
        'NOTE - use fpFeed.ActiveSheet.ActiveCell.Value because Me.fpFeed.ActiveSheet.Cells(Row, Column).Value may not be correct!
        Feeds_holdVal = (Me.fpFeed.ActiveSheet.ActiveCell.Value)

        Select Case lCalcIndex
            ' For these string rows, Nothing becomes "" so that a later restore writes an empty
            ' string rather than Nothing.
            Case "Alt_ID_1", "Alt_ID_2", "Alt_ID_3", "Alt_ID_4", "Lab", "LabSampleID", "TAG_ID"

                'Dont allow null assignment to string values
                If IsNothing(Feeds_holdVal) = True Then
                    Feeds_holdVal = ""
                End If

            Case Else
                Exit Select

        End Select
    End Sub

    'This routine handles insert and edits
    Private Sub fpFeed_EditModeOff(sender As Object, e As EventArgs) Handles fpFeed.EditModeOff
        Dim Row As Integer = Me.fpFeed.ActiveSheet.ActiveCell.Row.Index
        Dim Column As Integer = Me.fpFeed.ActiveSheet.ActiveCell.Column.Index

        ' When noEditing is set, the edit is neither validated nor restored.
        If noEditing = False Then
            Dim reply As String = "OK"

            ' On any other screen, the saved value is dropped without validation.
            If curScreen <> "Edit Feed" Then
                Feeds_holdVal = Nothing
            Else
                reply = Input_Check(Me.fpFeed.ActiveSheet.ActiveCell)
                If reply = "OK" Then
                Else
                    ' EXIT or CANCEL restores the old value silently; any other message is shown
                    ' after the restore.
                    If reply = "EXIT" Or reply = "CANCEL" Then
                        Me.fpFeed.ActiveSheet.ActiveCell.Value = Feeds_holdVal
                    Else
                        Me.fpFeed.ActiveSheet.ActiveCell.Value = Feeds_holdVal
                        MsgBox(reply, vbInformation, RM.GetString("Invalid Entry"))
                    End If
                End If

                ' Cleared so the next edit can't reuse a stale value, then the comparison column
                ' and widths are refreshed.
                Feeds_holdVal = Nothing
                Call SetUpComparisonColumn()
                Call SizeColumns()
            End If
        End If

    End Sub


End Class

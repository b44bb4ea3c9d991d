' Imports the values shown in the import grid into existing cattle groups, and closes the form.
' The import button first saves the data mapping path and the import folder to user settings. It
' then checks that at least one group row is ticked. Next it walks every ticked row and sends each
' non-empty cell whose column header names a known field to Action__Edit_Cattle. Row 0 holds the
' headers and column 0 holds the tick box. Columns 2 and 1 are passed as the first two edit
' arguments, and data starts at column 3. Red cells are treated as out of range, and the user
' decides whether to skip each one or stop.
Imports FarPoint.Win.Spread
Imports System.IO
Partial Public Class frmCSVImport
    Inherits System.Windows.Forms.Form


    Private Sub BtnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' The Try covers only the settings save. The folder is everything before the last
        ' backslash, so A\B\herd.csv gives A\B. With no backslash, LastIndexOf returns -1 and
        ' Substring throws, which is reported here as invalid input.
        Try

            'Save Last Used Data Mapping Location
            My.Settings.CSVImportLastDataMappingFileLocation = dataMapPath

            'Save Last Used File folder
            My.Settings.CSVImportTextFileLastFolder = importFilePath.Substring(0, txtImportFile.Text.LastIndexOf("\"))
            ' Settings are saved before any row is checked, so they persist even when the import
            ' is later refused or aborted.
            My.Settings.Save()

        Catch ex As Exception
            MessageBox.Show(RM.GetString("Please enter a valid Import Text File and Data Mapping File"))
            Exit Sub
        End Try

        ' This separate pass makes sure nothing is written when no group is ticked. Row 0 is
        ' skipped because it holds the headers.
        Dim selected As Boolean = False
        For checkRow = 1 To fpsImport.ActiveSheet.RowCount - 1
            ' CBool of an empty cell value gives False, so tick boxes that were never touched
            ' count as unselected.
            If CBool(fpsImport.ActiveSheet.Cells(checkRow, 0).Value) = True Then
                selected = True
                Exit For
            End If
        Next

        If selected = False Then
            MessageBox.Show(RM.GetString("No groups selected for import"))
            Exit Sub
        End If

        ' This is the writing pass: rows are taken top to bottom and columns left to right. Edits
        ' already made stay applied if the user stops at a later red cell.
        For row = 1 To fpsImport.ActiveSheet.RowCount - 1
            If CBool(fpsImport.ActiveSheet.Cells(row, 0).Value) = True Then
                For col = 3 To fpsImport.ActiveSheet.ColumnCount - 1
                    ' Empty cells are skipped silently. Red cells fall through to the prompt
                    ' below.
                    If fpsImport.ActiveSheet.Cells(row, col).BackColor <> Color.Red And Not String.IsNullOrEmpty(CStr(fpsImport.ActiveSheet.Cells(row, col).Value)) Then
                        ' Headers are matched against the localized names from RM, so they must be
                        ' in the current UI language. A header matching no case is ignored. Each
                        ' case passes the English field name as the field argument, while
                        ' GetCorrectImportValues receives the localized header and the raw cell
                        ' value.
                        Select Case fpsImport.ActiveSheet.Cells(0, col).Value
                            Case RM.GetString("Number of Animals")

                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Number of Animals", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Age (months)")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Age (months)", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Days Pregnant")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Days Pregnant", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Days Since Calving")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Days Since Calving", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Calving Interval")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Calving Interval", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Calf Birth Weight")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Calf Birth Weight", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Age of First Calving")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Age of First Calving", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Milk Production")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Milk Production", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Milk Fat")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Milk Fat", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Milk Protein")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Milk Protein", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Milk Lactose")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Milk Lactose", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("BCS (1-5)")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "BCS (1-5)", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Mean FBW")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Mean FBW", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("ADG")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "ADG", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                            Case RM.GetString("Animal Type")
                                Action__Edit_Cattle(CStr(fpsImport.ActiveSheet.Cells(row, 2).Value), CStr(fpsImport.ActiveSheet.Cells(row, 1).Value), "Animal Type", Nothing, GetCorrectImportValues(CStr(fpsImport.ActiveSheet.Cells(0, col).Value), fpsImport.ActiveSheet.Cells(row, col).Value), Action_Caller.Farm_Screen, True)

                        End Select
                    ElseIf fpsImport.ActiveSheet.Cells(row, col).BackColor = Color.Red Then

                        ' In English, a red cell under the header ADG holding 9 reads "Import
                        ' Value (ADG, 9) is outside the allowable range of values."
                        frmCSVImportMessage.lblValue.Text = RM.GetString("Import Value") & " (" & fpsImport.ActiveSheet.Cells(0, col).Value.ToString & ", " & fpsImport.ActiveSheet.Cells(row, col).Value.ToString & ") " & RM.GetString("is outside the allowable range of values") & "."
                        ' ShowDialog blocks until the message form closes, so its skip flag is
                        ' read only after the user has chosen.
                        frmCSVImportMessage.ShowDialog()

                        ' The flag lives on the shared default instance of the message form. It is
                        ' reset so that the next red cell prompts afresh rather than reusing this
                        ' answer.
                        If frmCSVImportMessage.skip Then
                            frmCSVImportMessage.skip = False
                        Else
                            ' Stopping here leaves out the success message. Earlier writes in this
                            ' click are not undone.
                            Exit Sub
                        End If
                    End If
                Next
            End If

        Next
        ' Reached whenever the loops finish, even if every red cell was skipped or no header
        ' matched a known field.
        MessageBox.Show(RM.GetString("Import Successful"))
    End Sub

    ''' <summary>
    ''' Closes the form without writing anything. Only the import button saves the last used mapping
    ''' and folder.
    ''' </summary>
    Private Sub BtnCloseImport_Click(sender As Object, e As EventArgs) Handles btnCloseImport.Click
        Me.Close()
    End Sub

End Class

' Converts imported column values between unit systems, keeps the import grid's selection
' checkboxes consistent, sizes the import grid's columns, and reacts to a new import file or data
' map file chosen by typing or by the open dialog, plus saving the map. The handlers share the
' importFilePath and dataMapPath fields and, after either changes, run a chain: load the map or
' fill in import data, then populate the import grid, then the group match grid. When one step of
' that chain throws, the affected spread's active sheet is removed and replaced by a fresh sheet
' from getDataMapSheet, getImportSheet or getGroupMatchSheet, so the form keeps a usable, empty
' grid. Saving writes the map grid back to its file as comma-separated lines.
Imports FarPoint.Win.Spread
Imports System.IO

Partial Public Class frmCSVImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches each header in row 0 from column 3 onward against localized column names and
    ''' rewrites that column's data cells from row 1 down, in place. Empty cells are skipped.
    ''' Because the stored value is overwritten, each call scales it again.
    ''' </summary>
    Private Sub UnitConversions()
        For cellIndex As Integer = 3 To fpsImport.ActiveSheet.ColumnCount - 1
            Select Case fpsImport.ActiveSheet.Cells(0, cellIndex).Text
                Case RM.GetString("Calving Interval")
                    For rowIndex As Integer = 1 To fpsImport.ActiveSheet.RowCount - 1
                        ' Only applies when the first calving interval option is selected; the
                        ' value is divided by 30.4 and rounded to two places, so 365 becomes
                        ' 12.01.
                        If cbCalvingInt.SelectedIndex = 0 And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value / 30.4, 2)
                        End If
                    Next
                Case RM.GetString("Calf Birth Weight")
                    For rowIndex As Integer = 1 To fpsImport.ActiveSheet.RowCount - 1
                        ' The file unit choice and the Metric setting decide the direction. Index
                        ' 1 with Metric on multiplies by 0.45359237 (100 becomes 45.36), and index
                        ' 0 with Metric off multiplies by 2.205 (100 becomes 220.5). Any other
                        ' combination leaves the value unchanged.
                        If cbUnits.SelectedIndex = 1 And My.Settings.Metric = True And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value * 0.45359237, 2)
                        ElseIf cbUnits.SelectedIndex = 0 And My.Settings.Metric = False And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value * 2.205, 2)
                        End If
                    Next
                Case RM.GetString("Milk Production")
                    For rowIndex As Integer = 1 To fpsImport.ActiveSheet.RowCount - 1
                        If cbUnits.SelectedIndex = 1 And My.Settings.Metric = True And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value * 0.45359237, 2)
                        ElseIf cbUnits.SelectedIndex = 0 And My.Settings.Metric = False And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value * 2.205, 2)
                        End If
                    Next
                Case RM.GetString("Milk Protein")
                    For rowIndex As Integer = 1 To fpsImport.ActiveSheet.RowCount - 1
                        ' With the second protein option selected the value is multiplied by 0.93,
                        ' so 3.0 becomes 2.79; otherwise it is kept as is.
                        If cbMilkProtein.SelectedIndex = 1 And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value * 0.93, 2)
                        End If
                    Next
                Case RM.GetString("Mean FBW")
                    For rowIndex As Integer = 1 To fpsImport.ActiveSheet.RowCount - 1
                        If cbUnits.SelectedIndex = 1 And My.Settings.Metric = True And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value * 0.45359237, 2)
                        ElseIf cbUnits.SelectedIndex = 0 And My.Settings.Metric = False And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value * 2.205, 2)
                        End If
                    Next
                Case RM.GetString("ADG")
                    For rowIndex As Integer = 1 To fpsImport.ActiveSheet.RowCount - 1
                        If cbUnits.SelectedIndex = 1 And My.Settings.Metric = True And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value * 0.45359237, 2)
                        ElseIf cbUnits.SelectedIndex = 0 And My.Settings.Metric = False And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value) Then
                            fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value = Math.Round(fpsImport.ActiveSheet.Cells(rowIndex, cellIndex).Value * 2.205, 2)
                        End If
                    Next
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Row 0 acts as a select-all checkbox. Its new value is copied into column 0 of every row, row
    ''' 0 included, whose column 1 is non-empty.
    ''' </summary>
    Private Sub fpsImport_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles fpsImport.ButtonClicked
        If e.Row = 0 Then 'Select all or select none
            For rowIndex As Integer = 0 To fpsImport.ActiveSheet.RowCount - 1
                If Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndex, 1).Value) Then
                    fpsImport.ActiveSheet.Cells(rowIndex, 0).Value = fpsImport.ActiveSheet.Cells(e.Row, e.Column).Value
                End If
            Next
        ElseIf String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(e.Row, 1).Value) Then
            fpsImport.ActiveSheet.Cells(e.Row, 0).Value = False
        End If
    End Sub

    Private Sub ResizeFpsImport()
        ' The offset runs 1 to Count and indexes Count minus one, so every column from 0 to the
        ' last is fitted to its preferred width.
        For columnOffset As Integer = 1 To fpsImport.ActiveSheet.Columns.Count
            fpsImport.ActiveSheet.Columns(columnOffset - 1).Width = fpsImport.ActiveSheet.Columns(columnOffset - 1).GetPreferredWidth
        Next

        Dim totalWidth As Integer = 0
        For columnOffset As Integer = 0 To fpsImport.ActiveSheet.ColumnCount - 1
            totalWidth += fpsImport.ActiveSheet.Columns(columnOffset).Width
        Next
        ' The vertical scrollbar's width is counted so the stretched columns do not end up hidden
        ' under it.
        totalWidth += fpsImport.VerticalScrollBar.Width

        Dim availableWidth As Integer = fpsImport.Width
        If totalWidth < availableWidth Then
            ' Leftover width is shared evenly among columns 1 onward, leaving column 0 at its
            ' preferred width. For example, an 800-wide control with 620 used and 7 columns gives
            ' each of columns 1 to 6 an extra 30. With one column the divisor is zero, but the
            ' loop then has no iterations.
            Dim widthToAdd As Double = (availableWidth - totalWidth) / (fpsImport.ActiveSheet.ColumnCount - 1)
            For columnIndex As Integer = 1 To fpsImport.ActiveSheet.ColumnCount - 1
                fpsImport.ActiveSheet.Columns(columnIndex).Width += widthToAdd
            Next

        End If
    End Sub

    Private Sub TxtImportFile_Leave(sender As Object, e As System.EventArgs) Handles txtImportFile.Leave
        ' Only acts when the text differs from the accepted path, so leaving the box unchanged
        ' does nothing.
        If txtImportFile.Text <> importFilePath Then
            Try
                ' The extension test is case-sensitive and compares the last four characters.
                ' Because And evaluates both sides, a path shorter than four characters throws in
                ' Substring. The outer Catch then swallows that, and the invalid-path message
                ' follows.
                If File.Exists(txtImportFile.Text) And (txtImportFile.Text.Substring(txtImportFile.Text.Length - 4, 4) = ".csv" Or txtImportFile.Text.Substring(txtImportFile.Text.Length - 4, 4) = ".xml") Then
                    importFilePath = txtImportFile.Text

                    ' Import data is only refilled when a data map file is already loaded;
                    ' otherwise the new path is just stored.
                    If File.Exists(dataMapPath) Then

                        Try
                            FillInImportData()
                            ' Non-unique key fields are raised as an exception so they take the
                            ' same recovery path as a map that cannot be applied.
                            If Not CheckKeyFields() Then
                                Throw New Exception("Key fields not unique for this import file")
                            End If
                        Catch ex As Exception
                            ' The map grid is reset to a blank sheet before asking. Choosing No
                            ' also forgets the map path. Exit Sub skips grid population, and the
                            ' new importFilePath is kept.
                            fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
                            Dim dataMapSht As SheetView = getDataMapSheet()
                            fpsDataMap.Sheets.Add(dataMapSht)
                            fpsDataMap.ActiveSheet = dataMapSht
                            If Windows.Forms.DialogResult.Yes = MessageBox.Show(RM.GetString("This data map file is not compatible with the import file. Would you like to create a new data map file?"), "", MessageBoxButtons.YesNo) Then
                                tabMain.SelectedTab = tpDataMap
                                btnCreateDataMap.PerformClick()
                            Else
                                txtDataMappingFile.Text = ""
                                dataMapPath = ""
                            End If
                            Exit Sub
                        End Try

                        Try
                            PopulateImportfps()
                        Catch ex As Exception
                            fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                            Dim importSht As SheetView = getImportSheet()
                            fpsImport.Sheets.Add(importSht)
                            fpsImport.ActiveSheet = importSht
                        End Try

                        Try
                            PopulateGroupMatchfps()
                            MoveGroupMatchesToFpsImport()
                        Catch ex As Exception
                            fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
                            Dim groupMatchSht As SheetView = getGroupMatchSheet()
                            fpsGroupMatch.Sheets.Add(groupMatchSht)
                            fpsGroupMatch.ActiveSheet = groupMatchSht
                        End Try
                    End If

                    ' Leaving here skips the invalid-path message below, which is reached only
                    ' when the checks fail or an exception escapes them.
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            MessageBox.Show(RM.GetString("Invalid import file path"))
            ' Restores the last accepted path into the text box.
            txtImportFile.Text = importFilePath

        End If
    End Sub

    Private Sub TxtDataMappingFile_Leave(sender As Object, e As System.EventArgs) Handles txtDataMappingFile.Leave
        If txtDataMappingFile.Text <> dataMapPath Then
            Try
                ' A path shorter than 13 characters makes Substring throw, which ends in the
                ' invalid map message below.
                If File.Exists(txtDataMappingFile.Text) And txtDataMappingFile.Text.Substring(txtDataMappingFile.Text.Length - 13, 13) = ".jalnenex_map" Then
                    dataMapPath = txtDataMappingFile.Text

                    Try
                        LoadDataMapFile()
                        ' The location is stored and saved only after the map loads without error.
                        My.Settings.CSVImportLastDataMappingFileLocation = txtDataMappingFile.Text
                        My.Settings.Save()
                    Catch ex As Exception
                        ' An unreadable map clears both the map path and its text. Both the import
                        ' and map grids get fresh sheets so no stale data stays on screen.
                        fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
                        MessageBox.Show(RM.GetString("Data map file cannot be read"))
                        txtDataMappingFile.Text = ""
                        dataMapPath = ""
                        fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                        Dim importSht As SheetView = getImportSheet()
                        fpsImport.Sheets.Add(importSht)
                        fpsImport.ActiveSheet = importSht

                        Dim dataMapSht As SheetView = getDataMapSheet()
                        fpsDataMap.Sheets.Add(dataMapSht)
                        fpsDataMap.ActiveSheet = dataMapSht
                        Exit Sub
                    End Try

                    ' Unlike the import file handler, this path does not check key fields, and it
                    ' carries on to repopulate the grids after the compatibility prompt.
                    If File.Exists(importFilePath) Then

                        Try
                            FillInImportData()
                        Catch ex As Exception
                            fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
                            If Windows.Forms.DialogResult.Yes = MessageBox.Show(RM.GetString("This data map file is not compatible with the import file. Would you like to create a new data map file?"), "", MessageBoxButtons.YesNo) Then
                                tabMain.SelectedTab = tpDataMap
                                btnCreateDataMap.PerformClick()
                            Else
                                txtImportFile.Text = ""
                                importFilePath = ""
                                ' The map sheet was removed above, so the map file is reloaded
                                ' after the import path is dropped.
                                LoadDataMapFile()
                            End If
                        End Try
                    End If

                    Try
                        PopulateImportfps()
                    Catch ex As Exception
                        fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                        Dim importSht As SheetView = getImportSheet()
                        fpsImport.Sheets.Add(importSht)
                        fpsImport.ActiveSheet = importSht
                    End Try

                    Try
                        PopulateGroupMatchfps()
                        MoveGroupMatchesToFpsImport()
                    Catch ex As Exception
                        fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
                        Dim groupMatchSht As SheetView = getGroupMatchSheet()
                        fpsGroupMatch.Sheets.Add(groupMatchSht)
                        fpsGroupMatch.ActiveSheet = groupMatchSht
                    End Try

                    ' Reached after any outcome of the steps above, so the invalid map message
                    ' only appears when the extension or existence check fails or an exception
                    ' escapes.
                    Exit Sub
                End If

            Catch ex As Exception
            End Try

            MessageBox.Show(RM.GetString("Invalid Data Map File"))
            txtDataMappingFile.Text = dataMapPath
        End If
    End Sub

    Private Sub BtnOpenDataMap_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenDataMap.Click
        Try
            ' Uses the folder of the last map file, the text before its last backslash. If the
            ' setting has no backslash, LastIndexOf gives -1 and Substring throws, so the
            ' Documents-based default folder is used instead.
            ofdDataMapFile.InitialDirectory = My.Settings.CSVImportLastDataMappingFileLocation.Substring(0, My.Settings.CSVImportLastDataMappingFileLocation.LastIndexOf("\"))
        Catch
            ofdDataMapFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\JALNENEX\JALNENEX.Cattle.Pro\Data Map Files"
        End Try
        ' Cleared so the dialog does not prefill a previous file name.
        ofdDataMapFile.FileName = ""

        If ofdDataMapFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDataMappingFile.Text = ofdDataMapFile.FileName
            ' The path is set before loading so that LoadDataMapFile reads the chosen file; on
            ' failure both are cleared again.
            dataMapPath = ofdDataMapFile.FileName

            Try
                LoadDataMapFile()
                My.Settings.CSVImportLastDataMappingFileLocation = txtDataMappingFile.Text
                My.Settings.Save()
            Catch ex As Exception
                fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
                MessageBox.Show(RM.GetString("Data map file cannot be read"))
                txtDataMappingFile.Text = ""
                dataMapPath = ""
                Dim dataMapSht As SheetView = getDataMapSheet()
                fpsDataMap.Sheets.Add(dataMapSht)
                fpsDataMap.ActiveSheet = dataMapSht
                Exit Sub
            End Try

            If File.Exists(importFilePath) Then
                ' With an import file present, non-unique key fields end the handler before data
                ' is filled in or any grid is rebuilt.
                If Not CheckKeyFields() Then Exit Sub
                Try
                    FillInImportData()
                Catch ex As Exception
                    ' On incompatibility the map grid is blanked and a new map is offered;
                    ' declining still continues to the grid population below.
                    fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
                    Dim dataMapSht As SheetView = getDataMapSheet()
                    fpsDataMap.Sheets.Add(dataMapSht)
                    fpsDataMap.ActiveSheet = dataMapSht
                    If Windows.Forms.DialogResult.Yes = MessageBox.Show(RM.GetString("This data map file is not compatible with the import file. Would you like to create a new data map file?"), "", MessageBoxButtons.YesNo) Then
                        tabMain.SelectedTab = tpDataMap
                        btnCreateDataMap.PerformClick()
                    End If
                End Try
            End If

            ' Here the group match grid is built before the import grid, and
            ' MoveGroupMatchesToFpsImport is not called.
            Try
                PopulateGroupMatchfps()
            Catch ex As Exception
                fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
                Dim groupMatchSht As SheetView = getGroupMatchSheet()
                fpsGroupMatch.Sheets.Add(groupMatchSht)
                fpsGroupMatch.ActiveSheet = groupMatchSht
            End Try

            Try
                PopulateImportfps()
            Catch ex As Exception
                fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                Dim importSht As SheetView = getImportSheet()
                fpsImport.Sheets.Add(importSht)
                fpsImport.ActiveSheet = importSht
            End Try

        End If
    End Sub

    Private Sub BtnSaveDataMap_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveDataMap.Click
        Try
            ' The index of the last dot is taken from the text box but applied to dataMapPath, so
            ' the check depends on both holding the same path. A missing dot or a short path
            ' throws and shows the same message.
            If dataMapPath.Substring(txtDataMappingFile.Text.LastIndexOf("."), 13) <> ".jalnenex_map" Then
                MessageBox.Show(RM.GetString("Please make sure a valid JALNENEX_Map file is selected"))
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(RM.GetString("Please make sure a valid JALNENEX_Map file is selected"))
            Exit Sub
        End Try

        ' Saving is refused while the chosen key fields are not unique.
        If Not CheckKeyFields() Then
            MessageBox.Show(RM.GetString("Make sure selected key fields are unique before saving"))
            Exit Sub
        End If

        ' File.Create replaces any existing file at the path.
        Dim fsDataMapFile As FileStream = File.Create(dataMapPath)
        ' Disposing the writer also closes the FileStream it wraps.
        Using srDataMapFile As StreamWriter = New StreamWriter(fsDataMapFile)
            ' The first line lists column 1 of rows 4 to the second last, each followed by a
            ' comma. The last row is written separately so the line ends without a trailing comma;
            ' rows holding A, B and C give "A,B,C".
            For rowIndex = 4 To fpsDataMap.ActiveSheet.RowCount - 2
                srDataMapFile.Write(fpsDataMap.ActiveSheet.Cells(rowIndex, 1).Value + ",")
            Next
            srDataMapFile.Write(fpsDataMap.ActiveSheet.Cells(fpsDataMap.ActiveSheet.RowCount - 1, 1).Value + vbNewLine)
            ' The second line holds column 1 of rows 1 and 2. After it comes one line per row from
            ' 4 on, pairing column 1 with column 4, such as "A,x".
            srDataMapFile.WriteLine(fpsDataMap.ActiveSheet.Cells(1, 1).Value + "," + fpsDataMap.ActiveSheet.Cells(2, 1).Value)
            For rowIndex = 4 To fpsDataMap.ActiveSheet.RowCount - 1
                srDataMapFile.WriteLine(fpsDataMap.ActiveSheet.Cells(rowIndex, 1).Value + "," + fpsDataMap.ActiveSheet.Cells(rowIndex, 4).Value)
            Next
        End Using

        ' The setting is updated here without calling My.Settings.Save.
        My.Settings.CSVImportLastDataMappingFileLocation = dataMapPath
        ' Both grids are rebuilt from the map just written, each falling back to a blank sheet on
        ' error.
        Try
            PopulateImportfps()
        Catch ex As Exception
            fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
            Dim importSht As SheetView = getImportSheet()
            fpsImport.Sheets.Add(importSht)
            fpsImport.ActiveSheet = importSht
        End Try

        Try
            PopulateGroupMatchfps()
        Catch ex As Exception
            fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
            Dim groupMatchSht As SheetView = getGroupMatchSheet()
            fpsGroupMatch.Sheets.Add(groupMatchSht)
            fpsGroupMatch.ActiveSheet = groupMatchSht
        End Try
    End Sub
End Class

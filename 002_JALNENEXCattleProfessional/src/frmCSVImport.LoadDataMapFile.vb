' Builds and maintains the grid that maps columns of a CSV or XML import file to target fields,
' backed by a comma-separated data map file at dataMapPath. LoadDataMapFile rebuilds the
' fpsDataMap sheet from that file and then writes the sheet back to the same path. Rows 0 to 3
' hold the headers and the primary and secondary key pickers, and each later row maps one import
' column. FillInImportData puts a sample value from the import file's first record beside each
' mapped name. The EnterCell and LeaveCell handlers share lastCbOpened and the proDBNames pool, so
' a target field chosen in one mapping row is kept out of the other rows' lists; leaving a column
' 1 cell refreshes the key pickers and the samples.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.IO
Imports System.Text
Imports System.Xml
Partial Public Class frmCSVImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only when entering column 4 of a mapping row, so after other cells it still holds the
    ''' last such picker's value.
    ''' </summary>
    Dim lastCbOpened As String 'This string always holds the value of the selected combobox when it's opened. Needed to test for changes

    ''' <summary>
    ''' Needs dataMapPath to name a file with a header line, a key line and one mapping line for
    ''' every header name, because one line is read per header name and its second field is indexed.
    ''' Both active sheets of fpsDataMap and fpsGroupMatch are discarded, and the file is
    ''' overwritten at the end with what the grid then holds.
    ''' </summary>
    Private Sub LoadDataMapFile()
        ' proDBNames is the pool of target field names not yet assigned, localized through RM. The
        ' leading empty entry stands for "no mapping" and stays in the pool, because every removal
        ' below is guarded against empty values.
        proDBNames = New List(Of String) From {"", RM.GetString("Number of Animals"), RM.GetString("Age (months)"), RM.GetString("Days Pregnant"), RM.GetString("Days Since Calving"), RM.GetString("Calving Interval"), RM.GetString("Calf Birth Weight"), RM.GetString("Age of First Calving"), RM.GetString("Milk Production"), RM.GetString("Milk Fat"), RM.GetString("Milk Protein"), RM.GetString("Milk Lactose"), RM.GetString("BCS (1-5)"), RM.GetString("Mean FBW"), RM.GetString("ADG"), RM.GetString("Animal Type")}

        'Create Spread for mapping and group matching
        fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
        fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
        Dim mapSheet As New SheetView
        ' Columns: 0 key label, 1 import field name, 2 sample value, 3 the "=" separator, 4 target
        ' field picker.
        mapSheet.ColumnCount = 5
        mapSheet.RowCount = 0
        mapSheet.HorizontalGridLine = New GridLine(GridLineType.Raised, Color.Black)
        mapSheet.VerticalGridLine = New GridLine(GridLineType.None, Color.Black)
        mapSheet.ColumnHeaderVisible = False
        mapSheet.RowHeaderVisible = False
        mapSheet.GrayAreaBackColor = Color.LightGray
        fpsDataMap.Sheets.Add(mapSheet)
        fpsDataMap.ActiveSheet = mapSheet
        mapSheet.Visible = True
        fpsDataMap.Visible = True
        fpsDataMap.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded

        ' Rows 0 to 3 are fixed: column titles, primary key, secondary key and an empty spacer.
        ' Mapping rows start at index 4, which every later loop over rows relies on.
        mapSheet.AddRows(0, 4)

        mapSheet.Cells(0, 0).Text = RM.GetString("Key")
        mapSheet.Cells(0, 0).Locked = True
        mapSheet.Cells(0, 0).HorizontalAlignment = CellHorizontalAlignment.Center
        mapSheet.Cells(0, 1).Text = RM.GetString("Import File Fields")
        mapSheet.Cells(0, 1).Locked = True
        mapSheet.Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center
        mapSheet.Cells(0, 2).Text = RM.GetString("Data Example")
        mapSheet.Cells(0, 2).Locked = True
        mapSheet.Cells(0, 2).HorizontalAlignment = CellHorizontalAlignment.Center
        mapSheet.Cells(0, 4).Text = RM.GetString("JALNENEX Fields")
        mapSheet.Cells(0, 4).Locked = True
        mapSheet.Cells(0, 4).HorizontalAlignment = CellHorizontalAlignment.Center

        mapSheet.Cells(1, 0).Text = RM.GetString("Primary")
        mapSheet.Cells(1, 0).Locked = True
        mapSheet.Cells(1, 0).HorizontalAlignment = CellHorizontalAlignment.Center
        mapSheet.Cells(1, 2).HorizontalAlignment = CellHorizontalAlignment.Center
        mapSheet.Cells(1, 2).Locked = True
        mapSheet.Cells(1, 3).Text = "="
        mapSheet.Cells(1, 3).HorizontalAlignment = CellHorizontalAlignment.Center
        mapSheet.Cells(1, 3).Locked = True
        mapSheet.Cells(1, 4).Text = RM.GetString("Group Name")
        mapSheet.Cells(1, 4).Locked = True
        mapSheet.Cells(1, 4).BackColor = Color.LightYellow
        mapSheet.Cells(1, 4).Border = New LineBorder(Color.Black)
        mapSheet.Cells(1, 4).HorizontalAlignment = CellHorizontalAlignment.Center

        mapSheet.Cells(2, 0).Text = RM.GetString("Secondary")
        mapSheet.Cells(2, 0).Locked = True
        mapSheet.Cells(2, 0).HorizontalAlignment = CellHorizontalAlignment.Center
        mapSheet.Cells(2, 2).HorizontalAlignment = CellHorizontalAlignment.Center
        mapSheet.Cells(2, 2).Locked = True
        mapSheet.Cells(2, 3).Locked = True
        mapSheet.Cells(2, 4).Locked = True

        Dim MyReader As FileIO.TextFieldParser
        MyReader = New FileIO.TextFieldParser(dataMapPath, System.Text.Encoding.UTF8)
        MyReader.TextFieldType = FileIO.FieldType.Delimited
        MyReader.SetDelimiters(",")
        ' The data map file layout is: a line of import column names, then a line
        ' "primary,secondary", then one line "importField,JALNENEXField" per column name, in the
        ' same order.
        Dim header As String() = MyReader.ReadFields() 'reads header
        ' currentRow(0) is the saved primary key column and currentRow(1) is the secondary key
        ' column, so this line must have at least two fields.
        Dim currentRow As String() = MyReader.ReadFields()

        'Prepares conbobox for the first row and inserts currently selected value in data map file
        Dim fpsDataMapCell1cb As New ComboBoxCellType
        ' The primary picker leaves out the saved secondary so that both keys cannot name the same
        ' column. Unlike the secondary picker, it gets no blank entry.
        Dim newList As List(Of String) = header.ToList() 'converts array to list
        If Not String.IsNullOrEmpty(currentRow(1)) Then
            newList.Remove(currentRow(1))

        End If
        fpsDataMapCell1cb.Items = newList.ToArray 'formats array for combobox needs
        fpsDataMapCell1cb.Editable = False
        fpsDataMapCell1cb.MaxDrop = 6
        fpsDataMap.ActiveSheet.Cells(1, 1).CellType = fpsDataMapCell1cb
        fpsDataMap.ActiveSheet.Cells(1, 1).Value = currentRow(0)
        fpsDataMap.ActiveSheet.Cells(1, 1).Locked = False
        fpsDataMap.ActiveSheet.Cells(1, 1).BackColor = Color.LightYellow
        fpsDataMap.ActiveSheet.Cells(1, 1).Border = New LineBorder(Color.Black)
        fpsDataMap.ActiveSheet.Cells(1, 1).HorizontalAlignment = CellHorizontalAlignment.Center


        'Fills in the second row when there is available data in data map file
        If Not String.IsNullOrEmpty(currentRow(0)) Then

            ' The secondary list is the header names with a blank first and the primary removed.
            ' For example, header Tag,Weight,Age with primary Tag gives the items "", Weight, Age.
            Dim fpsDataMapCell2cb As New ComboBoxCellType
            newList = header.ToList() 'converts array to list
            newList.Insert(0, "")
            newList.Remove(currentRow(0))


            Dim dataMapList As String() = newList.ToArray 'formats array for combobox needs
            fpsDataMapCell2cb.Items = dataMapList
            fpsDataMapCell2cb.Editable = False
            fpsDataMapCell2cb.MaxDrop = 6
            fpsDataMap.ActiveSheet.Cells(2, 1).CellType = fpsDataMapCell2cb
            fpsDataMap.ActiveSheet.Cells(2, 1).Value = currentRow(1)
            fpsDataMap.ActiveSheet.Cells(2, 1).Locked = False
            fpsDataMap.ActiveSheet.Cells(2, 1).BackColor = Color.LightYellow
            fpsDataMap.ActiveSheet.Cells(2, 1).Border = New LineBorder(Color.Black)
            fpsDataMap.ActiveSheet.Cells(2, 1).HorizontalAlignment = CellHorizontalAlignment.Center

        Else
            ' With no saved primary, the secondary cell gets a picker with no items, so no
            ' secondary can be chosen until leaving the primary cell rebuilds it.
            fpsDataMap.ActiveSheet.Cells(2, 1).CellType = New ComboBoxCellType
            fpsDataMap.ActiveSheet.Cells(2, 1).BackColor = Color.LightYellow
            fpsDataMap.ActiveSheet.Cells(2, 1).Border = New LineBorder(Color.Black)
            fpsDataMap.ActiveSheet.Cells(2, 1).HorizontalAlignment = CellHorizontalAlignment.Center
        End If


        'populates the data map when file can be found

        Dim rowIndex As Integer = 4 ' 1st four rows reserved
        Dim i As Integer = 0
        Dim border As New LineBorder(Color.Black)
        ' One mapping row is added for each header name, in header order, so the grid's row order
        ' follows the first line of the file.
        For Each dataMapFile In header
            mapSheet.AddRows(rowIndex, 1)
            mapSheet.Cells(rowIndex, 1).Text = dataMapFile
            mapSheet.Cells(rowIndex, 1).Border = border
            mapSheet.Cells(rowIndex, 1).Locked = True
            mapSheet.Cells(rowIndex, 1).HorizontalAlignment = CellHorizontalAlignment.Center
            mapSheet.Cells(rowIndex, 2).HorizontalAlignment = CellHorizontalAlignment.Center
            mapSheet.Cells(rowIndex, 2).Locked = True
            mapSheet.Cells(rowIndex, 3).Text = "="
            mapSheet.Cells(rowIndex, 3).HorizontalAlignment = CellHorizontalAlignment.Center
            mapSheet.Cells(rowIndex, 3).Locked = True

            Dim dataMapcombobox As New ComboBoxCellType

            ' Each new row starts with the pool as it stands now. Earlier rows have already
            ' claimed names from it, so the rebuild loop below is what refreshes their lists.
            Dim dataMapListDB As String() = proDBNames.ToArray
            dataMapcombobox.Items = dataMapListDB
            dataMapcombobox.Editable = False
            dataMapcombobox.MaxDrop = 6
            mapSheet.Cells(rowIndex, 4).CellType = dataMapcombobox
            mapSheet.Cells(rowIndex, 4).Border = border
            mapSheet.Cells(rowIndex, 4).Locked = False
            mapSheet.Cells(rowIndex, 4).HorizontalAlignment = CellHorizontalAlignment.Center

            ' Only field 1, the JALNENEX name, is used. The row's import name always comes from
            ' the header line.
            Dim dataMapLine As String() = MyReader.ReadFields()

            ' The stored name goes through RM before the lookup. If the result is not in the pool,
            ' because it is unknown or an earlier row already claimed it, the row is left
            ' unmapped. After loading, a target field therefore appears in at most one row.
            If proDBNames.Contains(RM.GetString(dataMapLine(1))) Then
                Try
                    mapSheet.Cells(rowIndex, 4).Value = RM.GetString(dataMapLine(1))
                    If dataMapLine(1) <> "" Then
                        proDBNames.Remove(RM.GetString(dataMapLine(1)))
                    End If

                    ' Rebuilds the list of every other mapping row added so far. Each row's own
                    ' value is put back into the pool, the sorted pool becomes its items, and the
                    ' value is taken out again. Example: with pool "", ADG, BCS (1-5) and a row
                    ' holding Milk Fat, that row lists "", ADG, BCS (1-5), Milk Fat.
                    For Row = 4 To (fpsDataMap.ActiveSheet.RowCount - 1)
                        Dim currentCBValue As Object
                        If Row <> rowIndex Then
                            currentCBValue = fpsDataMap.ActiveSheet.Cells(Row, 4).Value
                            If Not proDBNames.Contains(CStr(currentCBValue)) Then
                                proDBNames.Add(CStr(currentCBValue))
                            End If

                            ' Sorting keeps the empty entry first whatever order names were
                            ' returned to the pool in.
                            proDBNames.Sort()

                            Dim DataMapCBOnce As New ComboBoxCellType
                            DataMapCBOnce.Items = proDBNames.ToArray
                            If currentCBValue <> "" Then
                                proDBNames.Remove(CStr(currentCBValue))
                            End If
                            DataMapCBOnce.Editable = False
                            DataMapCBOnce.MaxDrop = 6
                            fpsDataMap.ActiveSheet.Cells(Row, 4).CellType = DataMapCBOnce
                            fpsDataMap.ActiveSheet.Cells(Row, 4).Border = New LineBorder(Color.Black)
                            fpsDataMap.ActiveSheet.Cells(Row, 4).Locked = False
                            fpsDataMap.ActiveSheet.Cells(Row, 4).Value = currentCBValue
                            fpsDataMap.ActiveSheet.Cells(Row, 4).HorizontalAlignment = CellHorizontalAlignment.Center

                        End If
                    Next

                Catch ex As Exception
                    ' A failure while applying a saved mapping leaves that row unmapped instead of
                    ' stopping the load.
                    mapSheet.Cells(rowIndex, 4).Value = ""
                End Try

            Else
                mapSheet.Cells(rowIndex, 4).Value = ""
            End If
            rowIndex += 1
            i += 1

        Next
        ' The reader must be closed before File.Create truncates the same path. The rewrite
        ' follows the grid, so names that were dropped above as unknown or duplicate also
        ' disappear from the file.
        MyReader.Close()
        Dim dataMapFileCreate As FileStream = File.Create(dataMapPath)
        Using sw As New StreamWriter(dataMapFileCreate)
            ' First line: the column 1 names of rows 4 onward, separated by commas. The last one
            ' is written separately so no comma trails. Example: rows Tag and Weight give
            ' "Tag,Weight".
            For RowInd = 4 To fpsDataMap.ActiveSheet.RowCount - 2
                sw.Write(fpsDataMap.ActiveSheet.Cells(RowInd, 1).Value + ",")
            Next
            sw.Write(fpsDataMap.ActiveSheet.Cells(fpsDataMap.ActiveSheet.RowCount - 1, 1).Value + vbCrLf)
            ' Second line is "primary,secondary". Each following line pairs a row's import name
            ' with the localized target name shown in column 4, matching the layout read above.
            sw.WriteLine(fpsDataMap.ActiveSheet.Cells(1, 1).Value + "," + fpsDataMap.ActiveSheet.Cells(2, 1).Value)
            For RowInd = 4 To fpsDataMap.ActiveSheet.RowCount - 1
                sw.WriteLine(fpsDataMap.ActiveSheet.Cells(RowInd, 1).Value + "," + fpsDataMap.ActiveSheet.Cells(RowInd, 4).Value)
            Next
        End Using
        dataMapFileCreate.Close()

        Call ResizeFpsDataMap()


    End Sub

    ''' <summary>
    ''' Chooses a branch by the last four characters of importFilePath: exactly ".csv" or ".CSV"
    ''' selects delimited text, and ".xml" selects XML. Any other ending, or a file that does not
    ''' exist, leaves the grid unchanged. The CSV branch throws if an import header name is not
    ''' found in column 1.
    ''' </summary>
    Private Sub FillInImportData()
        If (importFilePath.Substring(importFilePath.Length - 4, 4) = ".csv" Or importFilePath.Substring(importFilePath.Length - 4, 4) = ".CSV") And File.Exists(importFilePath) Then
            Dim MyReader As FileIO.TextFieldParser
            MyReader = New FileIO.TextFieldParser(importFilePath, System.Text.Encoding.Default)
            MyReader.TextFieldType = FileIO.FieldType.Delimited
            ' Picker indexes 0 to 3 select comma, semicolon, space and tab. Any other index sets
            ' no delimiter.
            Select Case cbDataSeparator.SelectedIndex
                Case 0
                    MyReader.SetDelimiters(",")
                Case 1
                    MyReader.SetDelimiters(";")
                Case 2
                    MyReader.SetDelimiters(" ")
                Case 3
                    MyReader.SetDelimiters(vbTab)
            End Select
            Dim header As List(Of String)
            header = MyReader.ReadFields().ToList
            ' Only the header and the first data record are read, and that record supplies every
            ' sample shown.
            Dim currentRow As String() = MyReader.ReadFields()

            'Handles different regional settings for decimals
            If cbDecimalSymbol.SelectedIndex = 0 Then
                ' Index 0 means the file uses a point as its decimal mark, which is swapped for
                ' the application culture's separator; otherwise a comma is swapped. Example: with
                ' a culture separator "," and index 0, "412.5" becomes "412,5". Every field is
                ' changed, text included.
                For ind = 0 To currentRow.Length - 1
                    currentRow(ind) = Replace(currentRow(ind), ".", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                Next
            Else
                For ind = 0 To currentRow.Length - 1
                    currentRow(ind) = Replace(currentRow(ind), ",", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                Next
            End If

            ' For each import column, rows from 1 onward are searched for the first row whose
            ' column 1 equals the name. Only that first row gets the sample, and it may be the
            ' primary or secondary key row.
            For Each field In header
                For Row = 1 To fpsDataMap.ActiveSheet.RowCount
                    ' Reaching RowCount means no row matched. The reader is closed before the
                    ' mismatch exception leaves the method.
                    If Row = fpsDataMap.ActiveSheet.RowCount Then
                        MyReader.Close()
                        Throw New Exception("Import and data map files do not match up")
                    ElseIf fpsDataMap.ActiveSheet.Cells(Row, 1).Value = field Then
                        ' IndexOf returns the first position, so a repeated header name always
                        ' takes the first such column's value.
                        fpsDataMap.ActiveSheet.Cells(Row, 2).Text = currentRow(header.IndexOf(field))
                        Exit For

                    ElseIf fpsDataMap.ActiveSheet.Cells(Row, 1).Value = "" Then
                        ' Rows with an empty column 1, such as the spacer or an unset secondary,
                        ' have their sample cleared as the search passes them.
                        fpsDataMap.ActiveSheet.Cells(Row, 2).Text = ""
                    End If
                Next
            Next
            MyReader.Close()
        ElseIf importFilePath.Substring(importFilePath.Length - 4, 4) = ".xml" And File.Exists(importFilePath) Then
            Dim doc As New XmlDocument
            doc.Load(importFilePath)
            Dim header As New List(Of String)
            ' The root element's first child supplies the sample as attributes named after
            ' column 1.
            Dim xmlLocation As XmlNodeList = doc.DocumentElement.ChildNodes()
            ' Unlike the CSV branch, this walks the grid rows instead of the file's fields, so
            ' extra attributes are ignored and no mismatch is raised.
            For Row = 1 To fpsDataMap.ActiveSheet.RowCount - 1
                Try
                    ' GetNamedItem returns Nothing when the attribute is missing, so reading Value
                    ' throws. The Catch turns that, an empty root, or an empty column 1 into a
                    ' blank sample.
                    fpsDataMap.ActiveSheet.Cells(Row, 2).Text = xmlLocation(0).Attributes.GetNamedItem(CStr(fpsDataMap.ActiveSheet.Cells(Row, 1).Value)).Value()
                    ' The same decimal swap as the CSV branch, applied cell by cell. Indexes other
                    ' than 0 and 1 leave the text as read.
                    If cbDecimalSymbol.SelectedIndex = 0 Then
                        fpsDataMap.ActiveSheet.Cells(Row, 2).Text = Replace(fpsDataMap.ActiveSheet.Cells(Row, 2).Text, ".", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                    End If
                    If cbDecimalSymbol.SelectedIndex = 1 Then
                        fpsDataMap.ActiveSheet.Cells(Row, 2).Text = Replace(fpsDataMap.ActiveSheet.Cells(Row, 2).Text, ",", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                    End If
                Catch ex As Exception
                    fpsDataMap.ActiveSheet.Cells(Row, 2).Text = ""

                End Try

            Next
        End If
    End Sub

    ''' <summary>
    ''' Handles EnterCell. It records the target field in a mapping row's picker before the user can
    ''' change it, so the LeaveCell handler can compare against it.
    ''' </summary>
    Private Sub fpsDataMap_ComboDropDown(sender As Object, e As EnterCellEventArgs) Handles fpsDataMap.EnterCell
        If e.Column = 4 And e.Row > 3 Then
            lastCbOpened = fpsDataMap.ActiveSheet.Cells(e.Row, e.Column).Value
        End If

    End Sub

    ''' <summary>
    ''' Handles LeaveCell. e.Row and e.Column name the cell being left, so a change is acted on only
    ''' when focus moves away. Column 1 changes refresh the key pickers and samples, and column 4
    ''' changes in mapping rows update the pool and the other rows' lists.
    ''' </summary>
    Private Sub fpsDataMap_ComboCloseUp(sender As Object, e As LeaveCellEventArgs) Handles fpsDataMap.LeaveCell
        If e.Column = 1 Then
            ' Leaving the primary cell rebuilds the secondary picker from the map file's header
            ' line without the current primary, so both keys cannot name the same column.
            If e.Row = 1 Then
                Dim selcectedFPSCB1 As Object = fpsDataMap.ActiveSheet.Cells(2, 1).Value
                Dim dataMapColumnNames As List(Of String)

                Try
                    Using Reader As New FileIO.TextFieldParser(dataMapPath, System.Text.Encoding.UTF8)
                        Reader.TextFieldType = FileIO.FieldType.Delimited
                        Reader.SetDelimiters(",")

                        dataMapColumnNames = Reader.ReadFields.ToList 'reads header line of the file
                    End Using

                Catch ex As Exception
                    ' If the map file cannot be read, the pickers and samples stay as they were.
                    Exit Sub
                End Try


                Dim newDataMapCB As New ComboBoxCellType

                ' The secondary list keeps a blank first entry so the secondary key can be
                ' cleared. The primary list built in the next branch has no blank entry.
                dataMapColumnNames.Insert(0, "")
                dataMapColumnNames.Remove(CStr(fpsDataMap.ActiveSheet.Cells(1, 1).Value))
                newDataMapCB.Items = dataMapColumnNames.ToArray
                newDataMapCB.Editable = False
                newDataMapCB.MaxDrop = 6
                fpsDataMap.ActiveSheet.Cells(2, 1).CellType = newDataMapCB
                ' Restores the secondary selection that was captured before the picker was
                ' replaced.
                fpsDataMap.ActiveSheet.Cells(2, 1).Value = selcectedFPSCB1
                fpsDataMap.ActiveSheet.Cells(2, 1).Locked = False
                fpsDataMap.ActiveSheet.Cells(2, 1).BackColor = Color.LightYellow
                fpsDataMap.ActiveSheet.Cells(2, 1).Border = New LineBorder(Color.Black)
            ElseIf e.Row = 2 Then
                Dim selcectedFPSCB2 As Object = fpsDataMap.ActiveSheet.Cells(1, 1).Value
                Dim dataMapColumnNames As List(Of String)

                Try
                    Using Reader As New FileIO.TextFieldParser(dataMapPath, System.Text.Encoding.UTF8)
                        Reader.TextFieldType = FileIO.FieldType.Delimited
                        Reader.SetDelimiters(",")

                        dataMapColumnNames = Reader.ReadFields.ToList() 'reads header line of the file
                    End Using

                Catch ex As Exception
                    Exit Sub
                End Try


                Dim newDataMapCB As New ComboBoxCellType

                dataMapColumnNames.Remove(CStr(fpsDataMap.ActiveSheet.Cells(2, 1).Value))
                newDataMapCB.Items = dataMapColumnNames.ToArray
                newDataMapCB.Editable = False
                newDataMapCB.MaxDrop = 6
                fpsDataMap.ActiveSheet.Cells(1, 1).CellType = newDataMapCB
                fpsDataMap.ActiveSheet.Cells(1, 1).Value = selcectedFPSCB2
                fpsDataMap.ActiveSheet.Cells(1, 1).Locked = False
                fpsDataMap.ActiveSheet.Cells(1, 1).BackColor = Color.LightYellow
                fpsDataMap.ActiveSheet.Cells(1, 1).Border = New LineBorder(Color.Black)

            End If

            ' This runs on leaving any column 1 cell, not only the two key rows, so samples are
            ' refreshed each time focus moves off column 1.
            Try
                Call FillInImportData()
            Catch ex As Exception
                ' A failure such as the mismatch exception replaces fpsImport's active sheet with
                ' a new one from getImportSheet.
                fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                fpsImport.Sheets.Add(getImportSheet())
            End Try

        Else

            ' Comparing the Object value with the String can throw for a value that cannot be
            ' converted. In that case nothing further is done.
            Try

                ' An unchanged selection needs no pool update.
                If lastCbOpened = fpsDataMap.ActiveSheet.Cells(e.Row, e.Column).Value Then
                    Exit Sub
                End If
            Catch ex As Exception
                Exit Sub
            End Try

            If e.Column = 4 And e.Row > 3 Then
                ' Updates the pool for the row just left. A cleared picker returns its old name to
                ' the pool; a new choice is removed and the old name returned. Example: changing
                ' ADG to Milk Fat removes Milk Fat and adds ADG back.
                If fpsDataMap.ActiveSheet.Cells(e.Row, e.Column).Value = "" Then
                    If Not String.IsNullOrEmpty(lastCbOpened) Then
                        proDBNames.Add(lastCbOpened)
                    End If
                Else
                    proDBNames.Remove(CStr(fpsDataMap.ActiveSheet.Cells(e.Row, e.Column).Value))
                    If Not String.IsNullOrEmpty(lastCbOpened) Then
                        proDBNames.Add(lastCbOpened)
                    End If
                End If
                ' Same rebuild as in LoadDataMapFile, except that the row just left keeps its
                ' current item list and empty values are never added to the pool.
                For Row = 4 To (fpsDataMap.ActiveSheet.RowCount - 1)
                    Dim currentCBValue As Object
                    If Row <> e.Row Then
                        currentCBValue = fpsDataMap.ActiveSheet.Cells(Row, 4).Value
                        If Not proDBNames.Contains(CStr(currentCBValue)) And Not String.IsNullOrEmpty(CStr(currentCBValue)) Then
                            proDBNames.Add(CStr(currentCBValue))
                        End If

                        proDBNames.Sort()

                        Dim DataMapCBOnce As New ComboBoxCellType
                        DataMapCBOnce.Items = proDBNames.ToArray
                        If currentCBValue <> "" Then
                            proDBNames.Remove(CStr(currentCBValue))
                        End If
                        DataMapCBOnce.Editable = False
                        DataMapCBOnce.MaxDrop = 6
                        fpsDataMap.ActiveSheet.Cells(Row, 4).CellType = DataMapCBOnce
                        fpsDataMap.ActiveSheet.Cells(Row, 4).Border = New LineBorder(Color.Black)
                        fpsDataMap.ActiveSheet.Cells(Row, 4).Locked = False
                        fpsDataMap.ActiveSheet.Cells(Row, 4).Value = currentCBValue

                    End If
                Next
            End If
        End If

    End Sub


End Class

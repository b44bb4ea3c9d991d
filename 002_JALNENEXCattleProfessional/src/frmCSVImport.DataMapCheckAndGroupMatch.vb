' Checks a user-edited data map against the chosen CSV or XML import file, saves the map, and
' rebuilds the group-match grid from it. When the data map panel is validated, TlpDataMap_Leave
' checks the map path's extension and asks CheckKeyFields whether the chosen primary key, with an
' optional secondary key, identifies every import record uniquely. It then writes the map file.
' PopulateGroupMatchfps reads that file back, taking the first line as field names and the second
' as the key names, and lists one row per import record with location and group drop-downs. If a
' rebuild fails, the affected grid is swapped for a fresh sheet, so it shows an empty sheet rather
' than a partly filled one.
Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports System.Xml
Imports FarPoint.Win.Spread.CellType
Imports System.Text.RegularExpressions
Imports combit.ListLabel25
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Management

Partial Public Class frmCSVImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the Validated event. It expects the data map grid to hold the primary key in row 1,
    ''' column 1 and the optional secondary key in row 2, column 1, with each row from 4 onward
    ''' holding a field name in column 1 and its mapped value in column 4.
    ''' </summary>
    Private Sub TlpDataMap_Leave(sender As Object, e As EventArgs) Handles tlpDataMap.Validated
        'this checks incase import fil eis removed at point of file explorer. so to stop user adding items to spreadsheet when no import file is listed
        Try
            ' Compares the 13 characters from the last dot with ".jalnenex_map". A path with no
            ' dot, a shorter extension or Nothing makes Substring throw, and the Catch treats that
            ' the same as a mismatch. For a longer extension only its first 13 characters are
            ' compared.
            If dataMapPath.Substring(dataMapPath.LastIndexOf("."), 13) <> ".jalnenex_map" Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        ' Nothing is checked or saved until a primary key has been chosen.
        If Not String.IsNullOrEmpty(fpsDataMap.ActiveSheet.Cells(1, 1).Value) Then
            If CheckKeyFields() = False Then
                'If they are not unique then do not allow an export
                MessageBox.Show(RM.GetString("The selected key fields are not unique"))
                ' Both downstream grids get blank sheets, so no rows built under a key that fails
                ' the uniqueness check stay on screen.
                fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
                Dim sheetObj1 As SheetView = getGroupMatchSheet()
                fpsGroupMatch.Sheets.Add(sheetObj1)
                fpsGroupMatch.ActiveSheet = sheetObj1

                fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                Dim sht As SheetView = getImportSheet()
                fpsImport.Sheets.Add(sht)
                fpsImport.ActiveSheet = sht

                Exit Sub
            End If

            'write data to file 
            Dim fs As FileStream = File.Create(dataMapPath)
            ' File.Create overwrites any existing map, and disposing the writer also closes the
            ' stream. With RowCount 7 and fields A, B, C in rows 4 to 6, the file reads "A,B,C",
            ' then "primary,secondary", then one "field,column-4 value" line each for A, B and C.
            Using TextExportWriter As New StreamWriter(fs)
                'first line is headers
                'write second to last lines
                For rowIndex As Integer = 4 To fpsDataMap.ActiveSheet.RowCount - 2
                    ' Rows 4 to RowCount-2 each end with a comma; the last row is written
                    ' separately with a newline, so the first line is a plain comma-joined list.
                    TextExportWriter.Write(fpsDataMap.ActiveSheet.Cells(rowIndex, 1).Value + ",")
                Next
                'write last line
                TextExportWriter.Write(fpsDataMap.ActiveSheet.Cells(fpsDataMap.ActiveSheet.RowCount - 1, 1).Value + vbNewLine)

                'set the keys
                TextExportWriter.WriteLine(fpsDataMap.ActiveSheet.Cells(1, 1).Value + "," + fpsDataMap.ActiveSheet.Cells(2, 1).Value)
                For rowIndex As Integer = 4 To fpsDataMap.ActiveSheet.RowCount - 1
                    TextExportWriter.WriteLine(fpsDataMap.ActiveSheet.Cells(rowIndex, 1).Value + "," + fpsDataMap.ActiveSheet.Cells(rowIndex, 4).Value)
                Next
            End Using

            ' The location is remembered only after the map has been written.
            My.Settings.CSVImportLastDataMappingFileLocation = dataMapPath

            Try
                ' PopulateGroupMatchfps reads the file just written, so it must come after the
                ' write above.
                PopulateGroupMatchfps()
            Catch ex As Exception
                fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
                Dim sheetObj1 As SheetView = getGroupMatchSheet()
                fpsGroupMatch.Sheets.Add(sheetObj1)
                fpsGroupMatch.ActiveSheet = sheetObj1
            End Try

            Try
                ' The import grid is rebuilt only after the group-match grid. A failure in either
                ' of these two calls resets the import grid alone.
                PopulateImportfps()
                MoveGroupMatchesToFpsImport()
            Catch ex As Exception
                fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                Dim sht As SheetView = getImportSheet()
                fpsImport.Sheets.Add(sht)
                fpsImport.ActiveSheet = sht
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Returns True when the selected key columns give each import record a distinct, non-empty
    ''' key. Any import file that is neither CSV nor lowercase ".xml" reaches the end without a
    ''' Return, so the function yields False, the Boolean default.
    ''' </summary>
    Private Function CheckKeyFields() As Boolean
        ' With no import file or no primary key there is nothing to compare, so the check passes.
        If (Not File.Exists(importFilePath)) Or (String.IsNullOrEmpty(fpsDataMap.ActiveSheet.Cells(1, 1).Value)) Then
            Return True
        End If
        ' Only the exact endings ".csv" and ".CSV" take this branch.
        If importFilePath.Substring(importFilePath.Length - 4, 4) = ".csv" Or importFilePath.Substring(importFilePath.Length - 4, 4) = ".CSV" Then

            Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(importFilePath, System.Text.Encoding.Default)
            parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited

            ' This is the same index-to-delimiter mapping PopulateGroupMatchfps uses, so both read
            ' the file's columns identically.
            Select Case cbDataSeparator.SelectedIndex
                Case 0
                    parser.SetDelimiters(",")
                Case 1
                    parser.SetDelimiters(";")
                Case 2
                    parser.SetDelimiters(" ")
                Case 3
                    parser.SetDelimiters(vbTab)
            End Select

            ' The first record is the header row; key names are looked up in it to find the column
            ' positions.
            Dim allFields As List(Of String) = parser.ReadFields.ToList

            Dim primaryKeyColumn As Integer = allFields.IndexOf(fpsDataMap.ActiveSheet.Cells(1, 1).Value)
            ' Becomes -1 when the secondary key is blank or is not a header in this file, and the
            ' primary-only check below then applies.
            Dim secondaryKeyColumn As Integer = If(String.IsNullOrEmpty(fpsDataMap.ActiveSheet.Cells(2, 1).Value), -1, allFields.IndexOf(fpsDataMap.ActiveSheet.Cells(2, 1).Value))

            'if the header does not exist then there is no secondary key item in the csv file. Meaning only non supplementary items can be bmatched
            If secondaryKeyColumn = -1 Then
                ' Stops at the first empty or repeated primary value. Rows keyed 5, 7, 5 return
                ' False on the third row.
                Dim allFPrimarykeyFields As New List(Of String)
                While Not parser.EndOfData
                    Dim currentLine() As String = parser.ReadFields()
                    If (Not String.IsNullOrEmpty(currentLine(primaryKeyColumn))) And (Not allFPrimarykeyFields.Contains(currentLine(primaryKeyColumn))) Then
                        allFPrimarykeyFields.Add(currentLine(primaryKeyColumn))
                    Else
                        Return False
                    End If
                End While
                Return True
            End If

            ' Keys are stored as "primary,secondary" strings, so the same primary value with
            ' different secondaries is allowed. (A,1),(A,2) passes, while (A,1),(A,1) or any row
            ' with a blank key fails.
            Dim allKeysPaired = New List(Of String)

            'if reading both keys then both have to exist and both have to b eunique. Any duplciates are not allowed
            While Not parser.EndOfData
                Dim currentLine() As String = parser.ReadFields()

                If (Not String.IsNullOrEmpty(currentLine(primaryKeyColumn))) And (Not String.IsNullOrEmpty(currentLine(secondaryKeyColumn))) And (Not allKeysPaired.Contains(currentLine(primaryKeyColumn) + "," + currentLine(secondaryKeyColumn))) Then
                    allKeysPaired.Add(currentLine(primaryKeyColumn) + "," + currentLine(secondaryKeyColumn))
                Else
                    Return False
                End If
            End While


            ' Returning inside the Using block still disposes the parser.
            Return True
            End Using
        ElseIf importFilePath.Substring(importFilePath.Length - 4, 4) = ".xml" Then
            'Load the XML file.
            Dim doc As New XmlDocument()
            ' The document is loaded from the path in txtImportFile, not from importFilePath.
            doc.Load(txtImportFile.Text)

            Dim eleHeights As New List(Of String)

            ' The document element is taken as the root, whether or not an XML declaration
            ' precedes it. The root's children are the records.
            Dim allNodes As XmlNodeList = doc.DocumentElement.ChildNodes

            ' Holds every key seen so far, single or paired, for the duplicate test.
            Dim allKeysPaired = New List(Of String)

            'below etects whether both keys are present . if not it checks whether bbeth keys not present . if onld check if just primary key is present and primary key for everyInDAtaFile  every  EveryInJALNENEXDatabase are unique
            'if both keys are present then checj if both are unique for every node

            If String.IsNullOrEmpty(fpsDataMap.ActiveSheet.Cells(2, 1).Value) Then
                ' Each child of the root element is one record, and its key values are read from
                ' the attributes named by the key cells.
                For i = 0 To allNodes.Count - 1
                    If allNodes(i).Attributes.GetNamedItem(fpsDataMap.ActiveSheet.Cells(1, 1).Value) Is Nothing Then
                        Return False
                    ElseIf Not allKeysPaired.Contains(allNodes(i).Attributes.GetNamedItem(fpsDataMap.ActiveSheet.Cells(1, 1).Value).Value.ToString) Then
                        allKeysPaired.Add(allNodes(i).Attributes.GetNamedItem(fpsDataMap.ActiveSheet.Cells(1, 1).Value).Value.ToString)
                    Else
                        Return False
                    End If
                Next

                Return True

            Else
                'both keys present
                For i = 0 To allNodes.Count - 1

                    'chek both keys exist. if not return false
                    If (allNodes(i).Attributes.GetNamedItem(fpsDataMap.ActiveSheet.Cells(1, 1).Value) Is Nothing) Or (allNodes(i).Attributes.GetNamedItem(fpsDataMap.ActiveSheet.Cells(2, 1).Value) Is Nothing) Then
                        Return False
                    ElseIf Not allKeysPaired.Contains(allNodes(i).Attributes.GetNamedItem(fpsDataMap.ActiveSheet.Cells(1, 1).Value).Value.ToString + "," + allNodes(i).Attributes.GetNamedItem(fpsDataMap.ActiveSheet.Cells(2, 1).Value).Value.ToString) Then
                        allKeysPaired.Add(allNodes(i).Attributes.GetNamedItem(fpsDataMap.ActiveSheet.Cells(1, 1).Value).Value.ToString + "," + allNodes(i).Attributes.GetNamedItem(fpsDataMap.ActiveSheet.Cells(2, 1).Value).Value.ToString)
                    Else
                        Return False
                    End If

                Next

                Return True


            End If
        End If
    End Function

    ''' <summary>
    ''' Each column is first fitted to its content. The space left over, after the scrollbar and a
    ''' 70-pixel margin, is then split equally among columns 1, 2 and 4.
    ''' </summary>
    Private Sub ResizeFpsDataMap()
        'ResizeFpsDataMap
        fpsDataMap.ActiveSheet.Columns(0).Width = fpsDataMap.ActiveSheet.Columns(0).GetPreferredWidth()
        fpsDataMap.ActiveSheet.Columns(1).Width = fpsDataMap.ActiveSheet.Columns(1).GetPreferredWidth()
        fpsDataMap.ActiveSheet.Columns(2).Width = fpsDataMap.ActiveSheet.Columns(2).GetPreferredWidth()
        fpsDataMap.ActiveSheet.Columns(3).Width = fpsDataMap.ActiveSheet.Columns(3).GetPreferredWidth()
        fpsDataMap.ActiveSheet.Columns(4).Width = fpsDataMap.ActiveSheet.Columns(4).GetPreferredWidth()
        ' With a control width of 800, column widths summing to 500 and a scrollbar of 20,
        ' 800-500-20-70 gives 210, so each of the three columns gains 70. If the columns overflow,
        ' the result is negative and those columns shrink.
        Dim newWidth As Integer = (fpsDataMap.Width - fpsDataMap.ActiveSheet.Columns(0).Width - fpsDataMap.ActiveSheet.Columns(1).Width - fpsDataMap.ActiveSheet.Columns(2).Width - fpsDataMap.ActiveSheet.Columns(3).Width - fpsDataMap.ActiveSheet.Columns(4).Width - fpsDataMap.VerticalScrollBarWidth - 70)
        ' Dividing an Integer with /= produces a Double that is rounded back into the Integer.
        newWidth /= 3
        fpsDataMap.ActiveSheet.Columns(1).Width = fpsDataMap.ActiveSheet.Columns(1).Width + newWidth
        fpsDataMap.ActiveSheet.Columns(2).Width = fpsDataMap.ActiveSheet.Columns(2).Width + newWidth
        ' Column 3 gets a fixed extra 40 pixels instead of a share of the leftover space.
        fpsDataMap.ActiveSheet.Columns(3).Width = fpsDataMap.ActiveSheet.Columns(3).Width + 40
        fpsDataMap.ActiveSheet.Columns(4).Width = fpsDataMap.ActiveSheet.Columns(4).Width + newWidth
    End Sub
    ''' <summary>
    ''' Discards the current group-match sheet and builds a new one. Row 0 holds captions, row 1
    ''' holds the key names and the descriptive-item selector, row 2 is left empty, and each import
    ''' record fills one row from row 3 down.
    ''' </summary>
    Private Sub PopulateGroupMatchfps()
        fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
        Dim sheetGroupMatch As New SheetView
        sheetGroupMatch.ColumnCount = 6
        sheetGroupMatch.RowCount = 0
        sheetGroupMatch.HorizontalGridLine = New GridLine(GridLineType.Raised, Color.Black)
        sheetGroupMatch.VerticalGridLine = New GridLine(GridLineType.None, Color.Black)
        sheetGroupMatch.ColumnHeaderVisible = False
        sheetGroupMatch.RowHeaderVisible = False
        sheetGroupMatch.GrayAreaBackColor = Color.LightGray
        fpsGroupMatch.Sheets.Add(sheetGroupMatch)
        fpsGroupMatch.ActiveSheet = sheetGroupMatch
        sheetGroupMatch.Visible = True
        fpsGroupMatch.Visible = True
        fpsGroupMatch.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded

        Dim parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(dataMapPath, System.Text.Encoding.UTF8)
        parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
        parser.SetDelimiters(",")
        ' The second line is split on the comma, so a blank secondary key produces an empty
        ' keyFields(1).
        Dim allFields = parser.ReadFields()
        Dim keyFields() As String = parser.ReadFields()
        parser.Close()

        ' Adds the caption row, the key row and the empty spacer row before any data row.
        Me.fpsGroupMatch.ActiveSheet.AddRows(0, 3)
        fpsGroupMatch.ActiveSheet.Rows(0).BackColor = Color.White

        sheetGroupMatch.Cells(0, 0).Text = RM.GetString("Primary Key")
        sheetGroupMatch.Cells(0, 0).HorizontalAlignment = CellHorizontalAlignment.Center
        sheetGroupMatch.Cells(0, 1).Text = RM.GetString("Secondary Key")
        sheetGroupMatch.Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center
        sheetGroupMatch.Cells(0, 2).Text = RM.GetString("Descriptive Item")
        sheetGroupMatch.Cells(0, 2).HorizontalAlignment = CellHorizontalAlignment.Center

        sheetGroupMatch.Cells(0, 4).Text = RM.GetString("JALNENEX Location Name")
        sheetGroupMatch.Cells(0, 4).HorizontalAlignment = CellHorizontalAlignment.Center
        sheetGroupMatch.Cells(0, 5).Text = RM.GetString("JALNENEX Group Name")
        sheetGroupMatch.Cells(0, 5).HorizontalAlignment = CellHorizontalAlignment.Center


        'this is group match primary key row
        fpsGroupMatch.ActiveSheet.Cells(1, 0).Text = keyFields(0)
        fpsGroupMatch.ActiveSheet.Cells(1, 0).Locked = True
        fpsGroupMatch.ActiveSheet.Cells(1, 0).HorizontalAlignment = CellHorizontalAlignment.Center

        ' The secondary key cell is filled only when a secondary key exists.
        If Not String.IsNullOrEmpty(keyFields(1)) Then
            'this is secondary primary key row
            fpsGroupMatch.ActiveSheet.Cells(1, 1).Text = keyFields(1)
            fpsGroupMatch.ActiveSheet.Cells(1, 1).Locked = True
            fpsGroupMatch.ActiveSheet.Cells(1, 1).HorizontalAlignment = CellHorizontalAlignment.Center
        End If

        ' The descriptive-item drop-down offers exactly the field names from the map's first line.
        Dim comboBoxCellType As ComboBoxCellType = New ComboBoxCellType
        comboBoxCellType.Items = allFields
        comboBoxCellType.Editable = False
        comboBoxCellType.MaxDrop = 6
        fpsGroupMatch.ActiveSheet.Cells(1, 2).CellType = comboBoxCellType
        fpsGroupMatch.ActiveSheet.Cells(1, 2).Locked = False
        fpsGroupMatch.ActiveSheet.Cells(1, 2).Border = New FarPoint.Win.LineBorder(Color.Black)
        fpsGroupMatch.ActiveSheet.Cells(1, 2).HorizontalAlignment = CellHorizontalAlignment.Center
        fpsGroupMatch.ActiveSheet.Cells(1, 3).Locked = True
        fpsGroupMatch.ActiveSheet.Cells(1, 3).HorizontalAlignment = CellHorizontalAlignment.Center

        'import file is csv
        If (importFilePath.Substring(importFilePath.Length - 4, 4) = ".csv" Or importFilePath.Substring(importFilePath.Length - 4, 4) = ".CSV") And File.Exists(importFilePath) Then
            parser = New Microsoft.VisualBasic.FileIO.TextFieldParser(importFilePath, System.Text.Encoding.Default)
            ' The Finally block closes the import parser even when a row throws partway through.
            Try
            parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            Select Case cbDataSeparator.SelectedIndex
                Case 0
                    parser.SetDelimiters(",")
                Case 1
                    parser.SetDelimiters(";")
                Case 2
                    parser.SetDelimiters(" ")
                Case 3
                    parser.SetDelimiters(vbTab)
            End Select
            'header line
            Dim headers = parser.ReadFields.ToList
            ' Header positions turn key names into field indexes; a name not in the header gives
            ' -1.
            Dim primaryColumn = headers.IndexOf(keyFields(0))
            Dim secondaryColumn As Integer
            If Not String.IsNullOrEmpty(keyFields(1)) Then
                secondaryColumn = headers.IndexOf(keyFields(1))
            Else
                ' Without a secondary key, column 1 repeats the primary value, and that column is
                ' hidden at the end.
                secondaryColumn = primaryColumn
            End If
            ' Data rows start below the three fixed rows; the first record goes into row 3.
            Dim rowIndex As Integer = 3
            While Not parser.EndOfData
                Dim currentLine() As String = parser.ReadFields()
                'Exit when one line starts with  "="
                If currentLine(0).StartsWith("=", StringComparison.Ordinal) Then
                    Exit While
                End If
                'this is primary data row
                fpsGroupMatch.ActiveSheet.AddRows(rowIndex, 1)
                ' A record with fewer fields than the key index throws here, and the caller then
                ' replaces the whole sheet.
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 0).Text = currentLine(primaryColumn)
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 0).Locked = True
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 0).VerticalAlignment = CellVerticalAlignment.Center

                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 1).Text = currentLine(secondaryColumn)
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 1).Locked = True
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 1).VerticalAlignment = CellVerticalAlignment.Center
                ' The descriptive-item cell starts empty and locked, as a plain text cell without
                ' the drop-down used in row 1.
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 2).CellType = New TextCellType
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 2).Border = New FarPoint.Win.EmptyBorder
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 2).Locked = True
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 2).HorizontalAlignment = CellHorizontalAlignment.Center
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 2).VerticalAlignment = CellVerticalAlignment.Center

                ' Column 3 shows only a literal "=" between the import keys and the chosen
                ' location and group.
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 3).Text = "="
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 3).Locked = True
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 3).HorizontalAlignment = CellHorizontalAlignment.Center
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 3).HorizontalAlignment = CellHorizontalAlignment.Center
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 3).VerticalAlignment = CellVerticalAlignment.Center

                'add location combobox celltype

                Dim comboBoxCellTypeLoc As ComboBoxCellType = New ComboBoxCellType
                ' Each drop-down lists "Do Not Match" first, then each location of currentFarm in
                ' order, then "Create New Location" last. With two locations the list has four
                ' entries.
                Dim locItems As New List(Of String)
                locItems.Add(RM.GetString("Do Not Match"))
                For Each location As Loc In currentFarm.Locations
                    locItems.Add(location.Name)
                Next
                locItems.Add((RM.GetString("Create New Location")))
                comboBoxCellTypeLoc.Items = locItems.ToArray
                comboBoxCellTypeLoc.Editable = False
                comboBoxCellTypeLoc.MaxDrop = 6

                ' The location cell is the only cell in a data row left unlocked for editing.
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).CellType = comboBoxCellTypeLoc
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).Locked = False
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).Border = New FarPoint.Win.LineBorder(Color.Black)
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).HorizontalAlignment = CellHorizontalAlignment.Center
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).VerticalAlignment = CellVerticalAlignment.Center

                'add group combobox celltype
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 5).CellType = New ComboBoxCellType
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 5).Border = New FarPoint.Win.LineBorder(Color.Black)
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 5).HorizontalAlignment = CellHorizontalAlignment.Center
                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 5).VerticalAlignment = CellVerticalAlignment.Center

                rowIndex += 1
            End While
            Finally
                ' Closes the import parser opened in this branch; the map-file parser was already
                ' closed above.
                parser.Close()
            End Try

            'import file is xml
        ElseIf importFilePath.Substring(importFilePath.Length - 4, 4) = ".xml" And File.Exists(importFilePath) Then
            'Create a new instance of the xmlDoc object.
            Dim doc As New XmlDocument()

            'Load the XML file.
            doc.Load(importFilePath)

            Dim allNodes As XmlNodeList = doc.DocumentElement.ChildNodes
            'keys have been setup
            fpsGroupMatch.ActiveSheet.AddRows(2, allNodes.Count)
            ' Row i shows node i-3, so node 0 lands in row 3.
            For i = 2 + 1 To allNodes.Count + 2
                'this is primary data row
                fpsGroupMatch.ActiveSheet.Cells(i, 0).Text = allNodes(i - 3).Attributes.GetNamedItem(keyFields(0)).Value
                fpsGroupMatch.ActiveSheet.Cells(i, 0).Locked = True
                fpsGroupMatch.ActiveSheet.Cells(i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                If Not String.IsNullOrEmpty(keyFields(1)) Then
                    fpsGroupMatch.ActiveSheet.Cells(i, 1).Text = allNodes(i - 3).Attributes.GetNamedItem(keyFields(1)).Value
                    fpsGroupMatch.ActiveSheet.Cells(i, 1).Locked = True
                    fpsGroupMatch.ActiveSheet.Cells(i, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                End If
                fpsGroupMatch.ActiveSheet.Cells(i, 2).CellType = New TextCellType
                fpsGroupMatch.ActiveSheet.Cells(i, 2).Border = New FarPoint.Win.EmptyBorder
                fpsGroupMatch.ActiveSheet.Cells(i, 2).Locked = True
                fpsGroupMatch.ActiveSheet.Cells(i, 2).HorizontalAlignment = CellHorizontalAlignment.Center

                fpsGroupMatch.ActiveSheet.Cells(i, 3).Text = "="
                fpsGroupMatch.ActiveSheet.Cells(i, 3).Locked = True
                fpsGroupMatch.ActiveSheet.Cells(i, 3).HorizontalAlignment = CellHorizontalAlignment.Center
                fpsGroupMatch.ActiveSheet.Cells(i, 3).HorizontalAlignment = CellHorizontalAlignment.Center
                'add location combobox celltype

                Dim comboBoxCellTypeLoc As ComboBoxCellType = New ComboBoxCellType
                Dim locItems As New List(Of String)
                locItems.Add(RM.GetString("Do Not Match"))
                For Each location As Loc In currentFarm.Locations
                    locItems.Add(location.Name)
                Next
                locItems.Add(RM.GetString("Create New Location"))
                comboBoxCellTypeLoc.Items = locItems.ToArray
                comboBoxCellTypeLoc.Editable = False
                comboBoxCellTypeLoc.MaxDrop = 6
                fpsGroupMatch.ActiveSheet.Cells(i, 4).CellType = comboBoxCellTypeLoc
                fpsGroupMatch.ActiveSheet.Cells(i, 4).Locked = False
                fpsGroupMatch.ActiveSheet.Cells(i, 4).Border = New FarPoint.Win.LineBorder(Color.Black)
                fpsGroupMatch.ActiveSheet.Cells(i, 4).HorizontalAlignment = CellHorizontalAlignment.Center

                'add group combobox celltype
                fpsGroupMatch.ActiveSheet.Cells(i, 5).CellType = New ComboBoxCellType
                fpsGroupMatch.ActiveSheet.Cells(i, 5).Border = New FarPoint.Win.LineBorder(Color.Black)
                fpsGroupMatch.ActiveSheet.Cells(i, 5).HorizontalAlignment = CellHorizontalAlignment.Center
            Next
        End If
        ' Column 1 is hidden when there is no secondary key, since it holds either nothing or a
        ' copy of the primary value.
        If String.IsNullOrEmpty(keyFields(1)) Then
            fpsGroupMatch.ActiveSheet.Columns(1).Visible = False
        End If
        ' LoadGroupMatches and the resize run only after every data row and cell type is in place.
        LoadGroupMatches()
        ResizeFpsGroupMatch()
    End Sub

End Class

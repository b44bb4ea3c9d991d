' Builds, saves, deletes and closes the data map that links each field of an import file to a
' target field name on the import form. FirstTimePopulatefpsDataMap reads the header and first
' record of a CSV file, or the attribute names of an XML file, and lays out a mapping sheet. The
' create handler then writes that sheet to a .jalnenex_map file under My Documents. The handlers
' share importFilePath, dataMapPath, txtDataMappingFile and the fpsDataMap, fpsImport and
' fpsGroupMatch grids, and reset all of them together whenever a map is created, rejected or
' deleted.
Imports System.IO

Partial Public Class frmCSVImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Target field names offered in every field row's right-hand combo. The list is rebuilt on
    ''' each populate and sorted so that its blank entry comes first.
    ''' </summary>
    Private proDBNames As List(Of String)

#Region "Tab: Import"

    ''' <summary>
    ''' Checks the import file, asks for a map name, builds the mapping sheet from the import file
    ''' and writes the new map file. It then gives the import and group-match grids fresh sheets.
    ''' </summary>
    Private Sub BtnCreateDataMap_Click(sender As Object, e As EventArgs) Handles btnCreateDataMap.Click
        If Not File.Exists(importFilePath) Then
            MessageBox.Show(RM.GetString("Please select a valid import file"))
            Return
        End If
        ' InputBox returns an empty string both on Cancel and on blank input, so the next branch
        ' handles both cases.
        Dim dataMapFileName As String = InputBox(RM.GetString("Enter desired name of data map file"), RM.GetString("File Name"))
        If String.IsNullOrEmpty(dataMapFileName) Then
            MessageBox.Show(RM.GetString("Please enter a valid name"))
            Me.txtDataMappingFile.Text = ""
            dataMapPath = ""
            ' Swaps in a blank mapping sheet so no mapping stays on screen once the path is
            ' cleared.
            fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
            fpsDataMap.Sheets.Add(getDataMapSheet)
            Return
        ElseIf My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\JALNENEX\JALNENEX.Cattle.Pro\Data Map Files\" & dataMapFileName & ".jalnenex_map") Then
            MessageBox.Show(RM.GetString("File name already in use"))
            Me.txtDataMappingFile.Text = ""
            dataMapPath = ""
            fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
            fpsDataMap.Sheets.Add(getDataMapSheet)
            Return
        Else
            Me.txtDataMappingFile.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\JALNENEX\JALNENEX.Cattle.Pro\Data Map Files\" & dataMapFileName & ".jalnenex_map"
            dataMapPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\JALNENEX\JALNENEX.Cattle.Pro\Data Map Files\" & dataMapFileName & ".jalnenex_map"
        End If
        Try
            ' The sheet is populated before the file is created, so a parse failure jumps to the
            ' Catch before any file exists.
            FirstTimePopulatefpsDataMap()
            ' The StreamWriter takes the FileStream and closes it when the Using block ends. If
            ' the Data Map Files folder does not exist, File.Create throws and the Catch below
            ' reports it.
            Dim fs As FileStream = File.Create(dataMapPath)
            Using fwrt As New StreamWriter(fs)
                ' The first line lists the import field names from row 4 onward, separated by
                ' commas. For example, fields Tag and Weight in rows 4 and 5 (RowCount 6) give
                ' "Tag," from this loop and "Weight" plus CRLF from the next line.
                For i = 4 To fpsDataMap.ActiveSheet.RowCount - 2
                    fwrt.Write(fpsDataMap.ActiveSheet.Cells(i, 1).Value + ",")
                Next
                fwrt.Write(fpsDataMap.ActiveSheet.Cells(fpsDataMap.ActiveSheet.RowCount - 1, 1).Value + vbCrLf)
                ' The second line holds the primary and secondary selections taken from column 1
                ' of rows 1 and 2.
                fwrt.WriteLine(fpsDataMap.ActiveSheet.Cells(1, 1).Value + "," + fpsDataMap.ActiveSheet.Cells(2, 1).Value)
                ' Each later line pairs an import field with its chosen target, for example
                ' "Weight,Mean FBW", taken from columns 1 and 4 of every field row.
                For j = 4 To fpsDataMap.ActiveSheet.RowCount - 1
                    fwrt.WriteLine(fpsDataMap.ActiveSheet.Cells(j, 1).Value + "," + fpsDataMap.ActiveSheet.Cells(j, 4).Value)
                Next
            End Using

        Catch ex As Exception
            ' Any failure in populating or writing lands here. It also clears the path, so the
            ' form no longer points at a map.
            MessageBox.Show(RM.GetString("Import file unable to be loaded. Please make sure file is formatted correctly and correct settings are selected"))
            fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
            Dim oSheet As FarPoint.Win.Spread.SheetView = getDataMapSheet()
            fpsDataMap.Sheets.Add(oSheet)
            fpsDataMap.ActiveSheet = oSheet
            Me.txtDataMappingFile.Text = ""
            dataMapPath = ""
        End Try

        ' Runs whether or not the write succeeded, so the import grid always starts over against
        ' the new map.
        If True Then
            fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
            Dim oSheet As FarPoint.Win.Spread.SheetView = getImportSheet()
            fpsImport.Sheets.Add(oSheet)
            fpsImport.ActiveSheet = oSheet
        End If

        If True Then
            fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
            fpsGroupMatch.Sheets.Add(getGroupMatchSheet)
        End If
    End Sub


    ''' <summary>
    ''' Deletes the current map file and its companion group file after confirmation, then resets
    ''' all three grids and the saved last-used location.
    ''' </summary>
    Private Sub BtnDeleteDataMap_Click(sender As Object, e As EventArgs) Handles btnDeleteDataMap.Click
        If MsgBox(RM.GetString("Are you sure you want to delete the current data map file?"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                ' Takes 13 characters, the length of ".jalnenex_map", starting at the last dot of
                ' the text box path. An empty path gives -1 and makes Substring throw, which the
                ' Catch reports as an invalid selection.
                If Not dataMapPath.Substring(txtDataMappingFile.Text.LastIndexOf("."), 13) = ".jalnenex_map" Then
                    MessageBox.Show(RM.GetString("Please make sure a valid JALNENEX_Map file is selected"))
                    Return
                End If
            Catch ex As Exception
                MessageBox.Show(RM.GetString("Please make sure a valid JALNENEX_Map file is selected"))
                Return
            End Try

            ' File.Delete does not raise an error when the file is already gone.
            System.IO.File.Delete(dataMapPath)
            ' Builds the companion group file path by cutting the last three characters of the
            ' path and adding "group". For example "Herd.jalnenex_map" becomes
            ' "Herd.jalnenex_group". This relies on the text box holding the same path as
            ' dataMapPath, as both are set together on creation.
            System.IO.File.Delete(dataMapPath.Substring(0, txtDataMappingFile.Text.Length - 3) & "group")
            fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
            fpsDataMap.Sheets.Add(getDataMapSheet())
            Me.txtDataMappingFile.Clear()

            fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
            fpsImport.Sheets.Add(getImportSheet())

            fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
            fpsGroupMatch.Sheets.Add(getGroupMatchSheet)

            ' Clears the stored location so it no longer points at the deleted file.
            My.Settings.CSVImportLastDataMappingFileLocation = ""
            My.Settings.Save()
            Me.txtDataMappingFile.Text = ""
            dataMapPath = ""
        End If
    End Sub

    ''' <summary>
    ''' Only switches back to the import tab. Nothing on the mapping sheet is saved or discarded
    ''' here.
    ''' </summary>
    Private Sub BtnCloseDataMap_Click(sender As Object, e As EventArgs) Handles btnCloseDataMap.Click
        Me.tabMain.SelectedTab = tpImport
    End Sub

#End Region

#Region "Functions"
    ''' <summary>
    ''' Populates the data mapping screen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FirstTimePopulatefpsDataMap()

        ' The blank entry lets a field row be left unmapped. Sorting puts it first because an
        ' empty string orders before every other string.
        proDBNames = New List(Of String) From {"", RM.GetString("Number of Animals"), RM.GetString("Age (months)"), RM.GetString("Days Pregnant"), RM.GetString("Days Since Calving"), RM.GetString("Calving Interval"), RM.GetString("Calf Birth Weight"), RM.GetString("Age of First Calving"), RM.GetString("Milk Production"), RM.GetString("Milk Fat"), RM.GetString("Milk Protein"), RM.GetString("Milk Lactose"), RM.GetString("BCS (1-5)"), RM.GetString("Mean FBW"), RM.GetString("ADG"), RM.GetString("Animal Type")}
        proDBNames.Sort()

        ' Replaces the current mapping sheet with a new one of five columns: key label, import
        ' field, data example, "=", and target field.
        fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
        Dim osheet As New FarPoint.Win.Spread.SheetView
        osheet.ColumnCount = 5
        osheet.RowCount = 0
        osheet.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Raised, Color.Black)
        osheet.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None, Color.Black)
        osheet.ColumnHeaderVisible = False
        osheet.RowHeaderVisible = False
        osheet.GrayAreaBackColor = Color.LightGray
        fpsDataMap.Sheets.Add(osheet)
        fpsDataMap.ActiveSheet = osheet
        osheet.Visible = True
        fpsDataMap.Visible = True
        fpsDataMap.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

        ' Rows 0 to 3 are fixed. Row 0 holds headings, row 1 is the primary key that maps to Group
        ' Name, row 2 is the secondary key, and row 3 is left empty, so field rows start at 4. The
        ' create handler's file format depends on this layout.
        osheet.AddRows(0, 4)
        osheet.Cells(0, 0).Text = RM.GetString("Key")
        osheet.Cells(0, 0).Locked = True
        osheet.Cells(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(0, 1).Text = RM.GetString("Import File Fields")
        osheet.Cells(0, 1).Locked = True
        osheet.Cells(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(0, 2).Text = RM.GetString("Data Example")
        osheet.Cells(0, 2).Locked = True
        osheet.Cells(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(0, 4).Text = RM.GetString("JALNENEX Fields")
        osheet.Cells(0, 4).Locked = True
        osheet.Cells(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(1, 0).Text = RM.GetString("Primary")
        osheet.Cells(1, 0).Locked = True
        osheet.Cells(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(1, 2).Locked = True
        osheet.Cells(1, 3).Text = "="
        osheet.Cells(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(1, 3).Locked = True
        osheet.Cells(1, 4).Text = RM.GetString("Group Name")
        osheet.Cells(1, 4).Locked = True
        osheet.Cells(1, 4).BackColor = Color.LightYellow
        osheet.Cells(1, 4).Border = New FarPoint.Win.LineBorder(Color.Black)
        osheet.Cells(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(2, 0).Text = RM.GetString("Secondary")
        osheet.Cells(2, 0).Locked = True
        osheet.Cells(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        osheet.Cells(2, 2).Locked = True

        osheet.Cells(2, 3).Locked = True
        osheet.Cells(2, 4).Locked = True

        ' Only exact ".csv" or ".CSV" endings take the CSV path. A path shorter than four
        ' characters makes Substring throw, and any other ending leaves only the four fixed rows.
        If importFilePath.Substring(importFilePath.Length - 4, 4) = ".csv" Or importFilePath.Substring(importFilePath.Length - 4, 4) = ".CSV" Then
            If File.Exists(importFilePath) Then
                ' Parses txtImportFile.Text rather than importFilePath, so both must name the same
                ' file.
                Dim tfp As New Microsoft.VisualBasic.FileIO.TextFieldParser(txtImportFile.Text, System.Text.Encoding.Default) ' Needed to alter constructor to prevent use of Encoding.UTF8.  This allows use of ANSI in CSV files which come from purchased data or pasture management software
                tfp.TextFieldType = FileIO.FieldType.Delimited

                ' Separator choices by index: 0 comma, 1 semicolon, 2 space, 3 tab. Any other
                ' index sets no delimiter.
                Select Case cbDataSeparator.SelectedIndex
                    Case 0
                        tfp.SetDelimiters(",")
                    Case 1
                        tfp.SetDelimiters(";")
                    Case 2
                        tfp.SetDelimiters(" ")
                    Case 3
                        tfp.SetDelimiters(vbTab)
                End Select

                ' The first record supplies the field names. List.Remove drops only the first
                ' empty name, so "Tag,,Weight" becomes Tag and Weight.
                Dim fields() As String = tfp.ReadFields()
                Dim tempList As List(Of String) = fields.ToList

                tempList.Remove("")
                fields = tempList.ToArray

                ' The second record supplies the example values. If the file has no second line,
                ' ReadFields returns Nothing and the indexing below throws, which the create
                ' handler reports as a load failure.
                Dim sampleFields() As String = tfp.ReadFields()
                tfp.Close()

                ' The primary key combo offers every header field and cannot be typed into.
                ' MaxDrop shows six items before scrolling.
                Dim cbCell As New FarPoint.Win.Spread.CellType.ComboBoxCellType
                cbCell.Items = fields
                cbCell.Editable = False
                cbCell.MaxDrop = 6

                fpsDataMap.ActiveSheet.Cells(1, 1).CellType = cbCell
                fpsDataMap.ActiveSheet.Cells(1, 1).Locked = False
                fpsDataMap.ActiveSheet.Cells(1, 1).BackColor = Color.LightYellow
                fpsDataMap.ActiveSheet.Cells(1, 1).Border = New FarPoint.Win.LineBorder(Color.Black)
                fpsDataMap.ActiveSheet.Cells(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                fpsDataMap.ActiveSheet.Cells(2, 1).CellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
                fpsDataMap.ActiveSheet.Cells(2, 1).BackColor = Color.LightYellow
                fpsDataMap.ActiveSheet.Cells(2, 1).Border = New FarPoint.Win.LineBorder(Color.Black)
                fpsDataMap.ActiveSheet.Cells(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                Dim startRow As Integer = 4
                Dim startTruce As Integer = 0

                Dim borderBoy As New FarPoint.Win.LineBorder(Color.Black)

                ' Adds one row per field in header order. startTruce picks the example value by
                ' its position in the second record.
                For Each tempfield In fields
                    fpsDataMap.ActiveSheet.AddRows(startRow, 1)
                    fpsDataMap.ActiveSheet.Cells(startRow, 1).Text = tempfield
                    fpsDataMap.ActiveSheet.Cells(startRow, 1).Border = borderBoy
                    fpsDataMap.ActiveSheet.Cells(startRow, 1).Locked = True
                    fpsDataMap.ActiveSheet.Cells(startRow, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

                    fpsDataMap.ActiveSheet.Cells(startRow, 2).Text = sampleFields(startTruce)
                    fpsDataMap.ActiveSheet.Cells(startRow, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    fpsDataMap.ActiveSheet.Cells(startRow, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    fpsDataMap.ActiveSheet.Cells(startRow, 2).Locked = True
                    fpsDataMap.ActiveSheet.Cells(startRow, 3).Text = "="
                    fpsDataMap.ActiveSheet.Cells(startRow, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    fpsDataMap.ActiveSheet.Cells(startRow, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    fpsDataMap.ActiveSheet.Cells(startRow, 3).Locked = True


                    ' Each row gets its own combo over the current target names.
                    Dim currJalnenexField As New FarPoint.Win.Spread.CellType.ComboBoxCellType
                    currJalnenexField.Items = proDBNames.ToArray
                    currJalnenexField.Editable = False
                    currJalnenexField.MaxDrop = 6

                    fpsDataMap.ActiveSheet.Cells(startRow, 4).CellType = currJalnenexField
                    fpsDataMap.ActiveSheet.Cells(startRow, 4).Border = borderBoy
                    fpsDataMap.ActiveSheet.Cells(startRow, 4).Locked = False
                    fpsDataMap.ActiveSheet.Cells(startRow, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center


                    startRow += 1
                    startTruce += 1


                Next
            End If
        ElseIf importFilePath.Substring(importFilePath.Length - 4, 4) = ".xml" And File.Exists(importFilePath) Then
            ' In the XML path, the children of the root element are read as records and their
            ' attributes as fields.
            Dim xmldoc As New Xml.XmlDocument
            xmldoc.Load(importFilePath)
            Dim fieldList As New List(Of String)
            ' The children of the root element are the records.
            Dim xmlNodeList As Xml.XmlNodeList = xmldoc.DocumentElement.ChildNodes
            ' Collects distinct attribute names across all records, in the order first seen, so a
            ' field present only in later records still gets a row.
            For i = 0 To xmlNodeList.Count - 1
                Dim attrs As Xml.XmlAttributeCollection = xmlNodeList(i).Attributes
                For j = 0 To attrs.Count - 1
                    If Not fieldList.Contains(attrs(j).Name) Then
                        fieldList.Add(attrs(j).Name)
                    End If

                Next
            Next
            Dim cbFirst As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            cbFirst.Items = fieldList.ToArray
            cbFirst.Editable = False
            cbFirst.MaxDrop = 6

            fpsDataMap.ActiveSheet.Cells(1, 1).CellType = cbFirst
            fpsDataMap.ActiveSheet.Cells(1, 1).Locked = False
            fpsDataMap.ActiveSheet.Cells(1, 1).BackColor = Color.LightYellow
            fpsDataMap.ActiveSheet.Cells(1, 1).Border = New FarPoint.Win.LineBorder(Color.Black)
            fpsDataMap.ActiveSheet.Cells(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            Dim cbSecond As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            ' A blank entry is put in front only for the secondary combo, so the secondary key can
            ' be left empty. It is removed again before the field rows are built. For example, Tag
            ' and Weight give ["", Tag, Weight] for the secondary combo but [Tag, Weight] for the
            ' primary.
            fieldList.Insert(0, "")
            cbSecond.Items = fieldList.ToArray
            cbSecond.Editable = False
            cbSecond.MaxDrop = 6
            fpsDataMap.ActiveSheet.Cells(2, 1).CellType = cbSecond
            fpsDataMap.ActiveSheet.Cells(2, 1).Locked = False
            fpsDataMap.ActiveSheet.Cells(2, 1).BackColor = Color.LightYellow
            fpsDataMap.ActiveSheet.Cells(2, 1).Border = New FarPoint.Win.LineBorder(Color.Black)
            fpsDataMap.ActiveSheet.Cells(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            fieldList.RemoveAt(0)
            Dim startRow As Integer = 4
            Dim borderBoy As New FarPoint.Win.LineBorder(Color.Black)
            For Each str As String In fieldList
                fpsDataMap.ActiveSheet.AddRows(startRow, 1)
                fpsDataMap.ActiveSheet.Cells(startRow, 1).Text = str
                fpsDataMap.ActiveSheet.Cells(startRow, 1).Border = borderBoy
                fpsDataMap.ActiveSheet.Cells(startRow, 1).Locked = True
                fpsDataMap.ActiveSheet.Cells(startRow, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                Try
                    ' The example comes from the first record only. If that record lacks the
                    ' attribute, GetNamedItem returns Nothing, .Value throws, and the example is
                    ' left blank.
                    fpsDataMap.ActiveSheet.Cells(startRow, 2).Text = xmlNodeList(0).Attributes.GetNamedItem(str).Value
                Catch ex As Exception
                    fpsDataMap.ActiveSheet.Cells(startRow, 2).Text = ""
                End Try

                fpsDataMap.ActiveSheet.Cells(startRow, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                fpsDataMap.ActiveSheet.Cells(startRow, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                fpsDataMap.ActiveSheet.Cells(startRow, 2).Locked = True
                fpsDataMap.ActiveSheet.Cells(startRow, 3).Text = "="
                fpsDataMap.ActiveSheet.Cells(startRow, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                fpsDataMap.ActiveSheet.Cells(startRow, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                fpsDataMap.ActiveSheet.Cells(startRow, 3).Locked = True

                Dim currJalnenexField As New FarPoint.Win.Spread.CellType.ComboBoxCellType
                currJalnenexField.Items = proDBNames.ToArray
                currJalnenexField.Editable = False
                currJalnenexField.MaxDrop = 6

                fpsDataMap.ActiveSheet.Cells(startRow, 4).CellType = currJalnenexField
                fpsDataMap.ActiveSheet.Cells(startRow, 4).Border = borderBoy
                fpsDataMap.ActiveSheet.Cells(startRow, 4).Locked = False
                fpsDataMap.ActiveSheet.Cells(startRow, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center


                startRow += 1


            Next

        End If

        ' Decimal symbol choice 1 turns commas into points in the example column, so "12,5" shows
        ' as "12.5". Only the displayed examples change.
        If cbDecimalSymbol.SelectedIndex = 1 Then
            For i = 1 To fpsDataMap.ActiveSheet.RowCount - 1
                fpsDataMap.ActiveSheet.Cells(i, 2).Text = Replace(fpsDataMap.ActiveSheet.Cells(i, 2).Text, ",", ".")
            Next
        End If

        ' Choice 2 does the same for apostrophes, so "12'5" shows as "12.5".
        If cbDecimalSymbol.SelectedIndex = 2 Then
            For i = 1 To fpsDataMap.ActiveSheet.RowCount - 1
                fpsDataMap.ActiveSheet.Cells(i, 2).Text = Replace(fpsDataMap.ActiveSheet.Cells(i, 2).Text, "'", ".")
            Next
        End If

        ' Runs last, after every row and example value is in place.
        ResizeFpsDataMap()
    End Sub

#End Region

End Class

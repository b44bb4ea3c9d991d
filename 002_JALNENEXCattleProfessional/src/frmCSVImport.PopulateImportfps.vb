' Rebuilds the fpsImport spread as a preview of an import file. It first reads a column mapping
' file from dataMapPath, then builds a sheet whose first three columns are a checkbox, Group Name
' and Location, followed by one column per mapped field. It then fills one row per CSV line or per
' XML child record. Mapped source names are matched against the CSV header or against XML
' attribute names, and mapped display names become the header text in row 0. The cbDataSeparator
' and cbDecimalSymbol selections control parsing, and UnitConversions, CheckImportData and
' ResizeFpsImport then run in that order on the filled grid.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Imports System.IO
Imports FarPoint.CalcEngine
Imports JALNENEX

Partial Public Class frmCSVImport
    Inherits System.Windows.Forms.Form

    'replace the underlying UnitFpsCheck to also allow import of headerless CSV data 
    'mapping is done with mapping file automatically stored by the import process

    Private Sub PopulateImportfps()

        '---------------- Dummy Importfp grid for sorting filling
        '     add and populate spread for the Datamap check
        fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
        ' The previous active sheet is removed and replaced, so every call starts from an empty
        ' grid with three fixed columns; mapped columns are added further down.
        Dim aSheet As SheetView = New SheetView()
        aSheet.ColumnCount = 3
        aSheet.RowCount = 0
        aSheet.HorizontalGridLine = New GridLine(GridLineType.Flat, Color.Black)
        aSheet.VerticalGridLine = New GridLine(GridLineType.Flat, Color.Black)
        ' Built-in headers are hidden because row 0 of the sheet serves as the header row, which
        ' is why data rows start at index 1.
        aSheet.ColumnHeaderVisible = False
        aSheet.RowHeaderVisible = False
        aSheet.GrayAreaBackColor = Color.LightGray
        fpsImport.Sheets.Add(aSheet)
        fpsImport.ActiveSheet = aSheet
        aSheet.Visible = True
        fpsImport.Visible = True

        fpsImport.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

        ' The map file is always parsed as comma-separated UTF-8, whatever delimiter is chosen for
        ' the import file itself.
        Dim mapReader As New FileIO.TextFieldParser(dataMapPath, System.Text.Encoding.UTF8)
        mapReader.TextFieldType = FileIO.FieldType.Delimited
        'Lese 1. Reihe ein == Mapkopfzeile
        mapReader.SetDelimiters(",")
        ' ReadFields is called twice, so the first two lines of the map file are consumed as
        ' header lines and mappings are read from the third line on.
        Dim mapheader As String() = mapReader.ReadFields
        mapheader = mapReader.ReadFields

        Dim MappedFields As New Dictionary(Of String, String)
        Dim mapfield As String()

        While Not mapReader.EndOfData
            mapfield = mapReader.ReadFields()
            ' Column 0 of a mapping row is the source field name and column 1 is the display name;
            ' rows with a blank display name are skipped. Each kept row adds one column, giving 3
            ' + MappedFields.Count columns, and a repeated source name makes Dictionary.Add throw.
            If Not String.IsNullOrWhiteSpace(mapfield(1)) Then

                fpsImport.ActiveSheet.AddColumns(0, 1)

                MappedFields.Add(mapfield(0), mapfield(1))
            End If
        End While

        mapReader.Close()

        Dim i As Integer

        fpsImport.ActiveSheet.AddRows(0, 1)

        ' The row 0 checkbox is left unlocked, like the data row checkboxes, while all text cells
        ' are locked.
        fpsImport.ActiveSheet.Cells(0, 0).CellType = New CheckBoxCellType
        fpsImport.ActiveSheet.Cells(0, 0).Locked = False
        fpsImport.ActiveSheet.Cells(0, 0).HorizontalAlignment = CellHorizontalAlignment.Center
        fpsImport.ActiveSheet.Cells(0, 0).BackColor = Color.LightGray

        fpsImport.ActiveSheet.Cells(0, 1).Text = RM.GetString("Group Name")
        fpsImport.ActiveSheet.Cells(0, 1).Locked = True
        fpsImport.ActiveSheet.Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center
        fpsImport.ActiveSheet.Cells(0, 1).BackColor = Color.LightGray


        fpsImport.ActiveSheet.Cells(0, 2).Text = RM.GetString("Location")
        fpsImport.ActiveSheet.Cells(0, 2).Locked = True
        fpsImport.ActiveSheet.Cells(0, 2).HorizontalAlignment = CellHorizontalAlignment.Center
        fpsImport.ActiveSheet.Cells(0, 2).BackColor = Color.LightGray

        ' Display names fill columns 3 onward in the dictionary's enumeration order. The CSV
        ' branch builds MappedFieldsIndex by enumerating the same dictionary, so column j always
        ' matches entry j - 3.
        i = 3
        While i < MappedFields.Count + 3
            fpsImport.ActiveSheet.Cells(0, i).Text = MappedFields.Values(i - 3)
            fpsImport.ActiveSheet.Cells(0, i).Locked = True
            fpsImport.ActiveSheet.Cells(0, i).HorizontalAlignment = CellHorizontalAlignment.Center
            fpsImport.ActiveSheet.Cells(0, i).BackColor = Color.LightGray
            i += 1
        End While

        ' The last four characters are compared exactly, so only ".csv" or ".CSV" select this
        ' branch, and a path shorter than four characters makes Substring throw. If no branch
        ' matches or the file is missing, only the header row remains.
        If (importFilePath.Substring(importFilePath.Length - 4, 4) = ".csv" Or
            importFilePath.Substring(importFilePath.Length - 4, 4) = ".CSV") And
            File.Exists(importFilePath) Then

            ' The import file is decoded with Encoding.Default, unlike the UTF-8 map file.
            Using myReader As New FileIO.TextFieldParser(importFilePath, System.Text.Encoding.Default)
            myReader.TextFieldType = FileIO.FieldType.Delimited

            Dim exportDelimiter As Integer
            exportDelimiter = cbDataSeparator.SelectedIndex

            ' SelectedIndex 0 to 3 selects comma, semicolon, space or tab.
            Select Case exportDelimiter
                Case 0
                    myReader.SetDelimiters(",")
                Case 1
                    myReader.SetDelimiters(";")
                Case 2
                    myReader.SetDelimiters(" ")
                Case 3
                    myReader.SetDelimiters(vbTab)
            End Select

            ' The first CSV line must be a header. IndexOf is exact and case-sensitive, and a name
            ' not found gives -1, whose cells are left empty.
            Dim csvHeader As List(Of String) = myReader.ReadFields.ToList

            Dim MappedFieldsIndex As New List(Of Integer)

            For Each fieldKVP As KeyValuePair(Of String, String) In MappedFields
                ' Stores each source name's position in the CSV header; for example, header
                ' "Id;Weight;Date" with source name "Weight" stores 1.
                MappedFieldsIndex.Add(csvHeader.IndexOf(fieldKVP.Key))
            Next

            Dim j As Integer = 0


            Dim currentRow As String()

            i = 1

            While Not myReader.EndOfData
                ' The row is added before its fields are read, and because rows are appended in
                ' order, row i is always the sheet's last row.
                fpsImport.ActiveSheet.AddRows(i, 1)

                fpsImport.ActiveSheet.Cells(i, 0).CellType = New CheckBoxCellType
                fpsImport.ActiveSheet.Cells(i, 0).Locked = False
                fpsImport.ActiveSheet.Cells(i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                ' Even rows get LightBlue and odd rows White, so row 1 is white and row 2 blue.
                ' Columns 1 and 2 of data rows are only styled and left empty.
                If i Mod 2 = 0 Then
                    fpsImport.ActiveSheet.Cells(i, 0).BackColor = Color.LightBlue
                Else
                    fpsImport.ActiveSheet.Cells(i, 0).BackColor = Color.White
                End If

                fpsImport.ActiveSheet.Cells(i, 1).Locked = True
                fpsImport.ActiveSheet.Cells(i, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                If i Mod 2 = 0 Then
                    fpsImport.ActiveSheet.Cells(i, 1).BackColor = Color.LightBlue
                Else
                    fpsImport.ActiveSheet.Cells(i, 1).BackColor = Color.White
                End If


                fpsImport.ActiveSheet.Cells(i, 2).Locked = True
                fpsImport.ActiveSheet.Cells(i, 2).HorizontalAlignment = CellHorizontalAlignment.Center
                If i Mod 2 = 0 Then
                    fpsImport.ActiveSheet.Cells(i, 2).BackColor = Color.LightBlue
                Else
                    fpsImport.ActiveSheet.Cells(i, 2).BackColor = Color.White
                End If

                currentRow = myReader.ReadFields()

                ' A line whose first field starts with "=" ends the import. At that point RowCount
                ' - 1 equals i, so only the row just added is removed.
                If currentRow(0).StartsWith("=", StringComparison.Ordinal) Then
                    fpsImport.ActiveSheet.RemoveRows(fpsImport.ActiveSheet.RowCount - 1, 1)
                    Exit While
                End If

                ' The replacement touches every field, not only numbers. With index 0 and a
                ' culture separator of ",", "12.5" becomes "12,5"; any index other than 0 takes
                ' the Else branch and replaces commas instead.
                If cbDecimalSymbol.SelectedIndex = 0 Then

                    For cellIndex As Integer = 0 To currentRow.Length - 1
                        currentRow(cellIndex) = Replace(currentRow(cellIndex), ".", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                    Next

                Else

                    For cellIndex As Integer = 0 To currentRow.Length - 1
                        currentRow(cellIndex) = Replace(currentRow(cellIndex), ",", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                    Next

                End If

                j = 3
                While j < MappedFields.Count + 3
                    ' A negative index (a source name not found in the header) gives an empty
                    ' cell. Otherwise the row must have more fields than that index, or the array
                    ' lookup throws.
                    fpsImport.ActiveSheet.Cells(i, j).Text = If(MappedFieldsIndex(j - 3) < 0, "", currentRow(MappedFieldsIndex(j - 3)))
                    fpsImport.ActiveSheet.Cells(i, j).Locked = True
                    fpsImport.ActiveSheet.Cells(i, j).HorizontalAlignment = CellHorizontalAlignment.Center
                    If i Mod 2 = 0 Then
                        fpsImport.ActiveSheet.Cells(i, j).BackColor = Color.LightBlue
                    Else
                        fpsImport.ActiveSheet.Cells(i, j).BackColor = Color.White
                    End If

                    j += 1
                End While
                i += 1
            End While
            End Using

        ElseIf (importFilePath.Substring(importFilePath.Length - 4, 4) = ".xml") And File.Exists(importFilePath) Then
            Dim myXMLDoc As New System.Xml.XmlDocument
            ' With XmlResolver set to Nothing, Load does not fetch external resources such as a
            ' referenced DTD.
            myXMLDoc.XmlResolver = Nothing
            myXMLDoc.Load(importFilePath)


            Dim xmlRows As New List(Of String)

            ' Reads the children of the document's root element. Each child of the root
            ' is one record, with its fields held as attributes.
            Dim myxmlnodes As System.Xml.XmlNodeList = myXMLDoc.DocumentElement.ChildNodes
            ' One grid row is made per child node of the root. A child that is not an element,
            ' such as a comment, has no attributes, so each of its mapped cells falls into the
            ' Catch and stays empty.
            Dim xmlLength As Integer = myxmlnodes.Count

            i = 1
            While i <= xmlLength
                fpsImport.ActiveSheet.AddRows(i, 1)

                fpsImport.ActiveSheet.Cells(i, 0).CellType = New CheckBoxCellType
                fpsImport.ActiveSheet.Cells(i, 0).Locked = False
                fpsImport.ActiveSheet.Cells(i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                If i Mod 2 = 0 Then
                    fpsImport.ActiveSheet.Cells(i, 0).BackColor = Color.LightBlue
                Else
                    fpsImport.ActiveSheet.Cells(i, 0).BackColor = Color.White
                End If

                fpsImport.ActiveSheet.Cells(i, 1).Locked = True
                fpsImport.ActiveSheet.Cells(i, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                If i Mod 2 = 0 Then
                    fpsImport.ActiveSheet.Cells(i, 1).BackColor = Color.LightBlue
                Else
                    fpsImport.ActiveSheet.Cells(i, 1).BackColor = Color.White
                End If


                fpsImport.ActiveSheet.Cells(i, 2).Locked = True
                fpsImport.ActiveSheet.Cells(i, 2).HorizontalAlignment = CellHorizontalAlignment.Center
                If i Mod 2 = 0 Then
                    fpsImport.ActiveSheet.Cells(i, 2).BackColor = Color.LightBlue
                Else
                    fpsImport.ActiveSheet.Cells(i, 2).BackColor = Color.White
                End If

                ' Columns 3 to the end are exactly the mapped columns created from the map file.
                For j As Integer = 3 To fpsImport.ActiveSheet.ColumnCount - 1
                    Try
                        Dim Fieldname As String = ""

                        For Each fieldKVP As KeyValuePair(Of String, String) In MappedFields
                            ' The attribute name is recovered by matching the row 0 display text
                            ' back to a dictionary value, and the first match wins. So two source
                            ' names sharing one display name both read the first one's attribute.
                            If fieldKVP.Value = fpsImport.ActiveSheet.Cells(0, j).Value Then
                                Fieldname = fieldKVP.Key
                                Exit For
                            End If
                        Next

                        ' If the attribute is absent or Fieldname stayed "", GetNamedItem returns
                        ' Nothing, and reading .Value throws into the Catch.
                        fpsImport.ActiveSheet.Cells(i, j).Value = myxmlnodes(i - 1).Attributes.GetNamedItem(Fieldname).Value

                        ' Same decimal rule as the CSV branch but applied per cell; an index other
                        ' than 0 or 1 leaves the value unchanged.
                        If cbDecimalSymbol.SelectedIndex = 0 Then

                            fpsImport.ActiveSheet.Cells(i, j).Value = Replace(fpsImport.ActiveSheet.Cells(i, j).Value, ".", My.Application.Culture.NumberFormat.NumberDecimalSeparator)

                        End If

                        If cbDecimalSymbol.SelectedIndex = 1 Then

                            fpsImport.ActiveSheet.Cells(i, j).Value = Replace(fpsImport.ActiveSheet.Cells(i, j).Text, ",", My.Application.Culture.NumberFormat.NumberDecimalSeparator)

                        End If

                        fpsImport.ActiveSheet.Cells(i, j).Locked = True
                        fpsImport.ActiveSheet.Cells(i, j).HorizontalAlignment = CellHorizontalAlignment.Center
                        If i Mod 2 = 0 Then
                            fpsImport.ActiveSheet.Cells(i, j).BackColor = Color.LightBlue
                        Else
                            fpsImport.ActiveSheet.Cells(i, j).BackColor = Color.White
                        End If


                    Catch ex As Exception
                        ' A failed cell is emptied but gets the same lock, alignment and stripe
                        ' colour, so it looks like the other cells.
                        fpsImport.ActiveSheet.Cells(i, j).Value = ""
                        fpsImport.ActiveSheet.Cells(i, j).Locked = True
                        fpsImport.ActiveSheet.Cells(i, j).HorizontalAlignment = CellHorizontalAlignment.Center
                        If i Mod 2 = 0 Then
                            fpsImport.ActiveSheet.Cells(i, j).BackColor = Color.LightBlue
                        Else
                            fpsImport.ActiveSheet.Cells(i, j).BackColor = Color.White
                        End If
                    End Try

                Next
                i += 1

            End While
        End If

        ' These calls run after either branch, and also when no file was loaded, always in this
        ' order on the completed grid.
        UnitConversions()

        CheckImportData()

        ResizeFpsImport()

        ' Clears the selection so no cell appears selected after the grid is rebuilt.
        fpsImport.ActiveSheet.ClearSelection()

    End Sub
End Class

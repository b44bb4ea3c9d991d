' Lets the user match each imported record to a farm location and cattle group in the
' fpsGroupMatch grid, then stores those matches in a file next to the data map. Row 1 holds the
' import file's field names chosen for each column, rows 3 onward hold one record each, and
' columns 4 and 5 hold that record's location and group. Picking a field in row 1 fills its column
' from the CSV or XML file, and picking or creating a location or group makes
' RefreshGroupTabComboBoxes rebuild every row's drop-down lists. Closing the tab saves the matches
' with SaveGroupMatches before MoveGroupMatchesToFpsImport runs.
Imports System.IO
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread
Imports FarPoint.Win

Partial Class frmCSVImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when any drop-down in the grid closes; the row and column in e decide whether a column
    ''' is reloaded from the file, a location or group is created, or the lists are refreshed.
    ''' </summary>
    Private Sub FpsGroupMatch_ComboCloseUp(sender As Object, e As EditorNotifyEventArgs) Handles fpsGroupMatch.ComboCloseUp
        ' Row 1 is the field-name row: the chosen name is looked up in the import file and the
        ' data rows of that column are refilled from it.
        If e.Row = 1 Then
            ' The file type comes from the last four characters of the path; the CSV extension is
            ' accepted in lower or upper case but XML only in lower case, and nothing happens if
            ' the file is missing or has another extension.
            If ((importFilePath.Substring(importFilePath.Length - 4, 4) = ".csv" Or importFilePath.Substring(importFilePath.Length - 4, 4) = ".CSV") And IO.File.Exists(importFilePath)) Then
                'If file is a csv file
                Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(importFilePath, System.Text.Encoding.Default)
                parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                ' The delimiter follows the separator box's index (comma, semicolon, space, tab);
                ' any other index sets no delimiter.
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

                ' The first record is read as the header, and column is the zero-based position of
                ' the chosen field name in it, or -1 if the name is absent, in which case the grid
                ' is left unchanged.
                Dim column As Integer = parser.ReadFields.ToList().IndexOf(CStr(fpsGroupMatch.ActiveSheet.Cells(e.Row, e.Column).Value))
                Dim i As Integer
                If column <> -1 Then
                    ' Grid row i takes the (i-2)th data record, so row 3 gets the first line after
                    ' the header; one record is read per grid row, whatever number of records the
                    ' file holds.
                    For i = 3 To fpsGroupMatch.ActiveSheet.RowCount - 1
                        Dim current() As String = parser.ReadFields()
                        ' Index 0 of the decimal box means the file uses a point, any other index
                        ' a comma; that character is swapped for the current culture's decimal
                        ' separator in every field of the record. For example, with a comma
                        ' culture and index 0, "12.5" becomes "12,5".
                        If cbDecimalSymbol.SelectedIndex = 0 Then
                            For j As Integer = 0 To current.Length - 1 Step +1
                                current(j) = Replace(current(j), ".", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                            Next
                        Else
                            For j As Integer = 0 To current.Length - 1 Step +1
                                current(j) = Replace(current(j), ",", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                            Next
                        End If

                        ' Only the field at the header's position is written, into the same grid
                        ' column whose header was changed.
                        fpsGroupMatch.ActiveSheet.Cells(i, e.Column).Text = current(column)
                    Next
                    Exit Sub
                End If
                End Using
            ElseIf ((importFilePath.Substring(importFilePath.Length - 4, 4) = ".xml") And IO.File.Exists(importFilePath)) Then
                ' For XML, the field name chosen in row 1 is read as an attribute name on each
                ' record element.
                Dim xmlDoc As New Xml.XmlDocument
                xmlDoc.Load(importFilePath)
                Dim xRow As Xml.XmlNodeList
                ' The document's root element is used. Each child of the root is one record, and
                ' it fills grid row index + 3.
                xRow = xmlDoc.DocumentElement.ChildNodes
                Dim j As Integer
                ' Here the loop count follows the number of XML records, not the grid's row count.
                For j = 3 To xRow.Count + 2 Step +1
                    Try
                        ' GetNamedItem yields Nothing when a record lacks the attribute, so
                        ' reading .Value throws and the Catch blanks that cell instead of ending
                        ' the loop.
                        fpsGroupMatch.ActiveSheet.Cells(j, e.Column).Text = CStr(xRow(j - 3).Attributes.GetNamedItem(CStr(fpsGroupMatch.ActiveSheet.Cells(e.Row, e.Column).Value)).Value)
                        ' Only index 0 or 1 of the decimal box causes a swap; any other index
                        ' keeps the text as read.
                        If cbDecimalSymbol.SelectedIndex = 0 Then
                            fpsGroupMatch.ActiveSheet.Cells(j, e.Column).Text = Replace(fpsGroupMatch.ActiveSheet.Cells(j, e.Column).Text, ".", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                        End If
                        If cbDecimalSymbol.SelectedIndex = 1 Then
                            fpsGroupMatch.ActiveSheet.Cells(j, e.Column).Text = Replace(fpsGroupMatch.ActiveSheet.Cells(j, e.Column).Text, ",", My.Application.Culture.NumberFormat.NumberDecimalSeparator)
                        End If
                    Catch ex As Exception
                        fpsGroupMatch.ActiveSheet.Cells(j, e.Column).Text = ""
                    End Try
                Next
                Exit Sub
            End If
        Else
            ' Any other row is a data row, whose column 4 is its location and column 5 its group.
            If e.Column = 4 Then
                ' Only the "Create New Location" entry needs work here; picking an existing
                ' location falls through to the refresh below.
                If fpsGroupMatch.ActiveSheet.Cells(e.Row, e.Column).Value = RM.GetString("Create New Location") Then
                    Dim locName As String = InputBox(RM.GetString("Enter name of new location:"), RM.GetString("Location Name"))
                    ' An empty name (InputBox returns an empty string on cancel) or one the farm
                    ' already has is rejected, and the cell goes back to "Do Not Match".
                    If String.IsNullOrEmpty(locName) Or currentFarm.Location_Exists(locName) Then
                        MessageBox.Show(RM.GetString("Invalid name"))
                        fpsGroupMatch.ActiveSheet.Cells(e.Row, 4).Value = RM.GetString("Do Not Match")
                        RefreshGroupTabComboBoxes()
                        Exit Sub
                    Else
                        ' The location is created before the list below is built from
                        ' currentFarm.Locations.
                        Action__Create_Location(locName, Nothing, True)
                    End If
                    'Add location to every menu
                    Dim ct As New ComboBoxCellType
                    ' The list order is "Do Not Match", each farm location, then "Create New
                    ' Location", the same order RefreshGroupTabComboBoxes uses.
                    Dim items As New List(Of String)
                    items.Add(RM.GetString("Do Not Match"))
                    For Each l As Loc In currentFarm.Locations
                        items.Add(l.Name)
                    Next
                    items.Add(RM.GetString("Create New Location"))
                    ct.Items = items.ToArray
                    ct.Editable = False
                    ct.MaxDrop = 6
                    fpsGroupMatch.ActiveSheet.Cells(e.Row, e.Column).CellType = ct
                    fpsGroupMatch.ActiveSheet.Cells(e.Row, e.Column).Value = locName
                End If
                ' Every row's lists are rebuilt, so the other rows see the new location and each
                ' row's group list follows its location.
                RefreshGroupTabComboBoxes()
                Exit Sub
            ElseIf e.Column = 5 And fpsGroupMatch.ActiveSheet.Cells(e.Row, e.Column).Value = RM.GetString("Create New Group") Then
                frmCSVImportCreateCattleGroup.ShowDialog()
                If Not frmCSVImportCreateCattleGroup.create Then
                    fpsGroupMatch.ActiveSheet.Cells(e.Row, 5).Value = RM.GetString("Do Not Match")
                    Exit Sub
                Else
                    'Preventing a group being created with no name, or a name which exists already
                    Dim newGroupName As String = (frmCSVImportCreateCattleGroup.groupName)
                    ' The name is checked against the groups of the location chosen in column 4 of
                    ' this same row, not against other locations.
                    If String.IsNullOrEmpty(newGroupName) Or currentFarm.Locations(fpsGroupMatch.ActiveSheet.Cells(e.Row, 4).Value).Group_Name_Present(newGroupName) Then
                        MessageBox.Show(RM.GetString("Invalid name"))
                        fpsGroupMatch.ActiveSheet.Cells(e.Row, 5).Value = RM.GetString("Do Not Match")
                        Exit Sub
                    End If
                    ' Column e.Column - 1 is column 4, so the group is created under this row's
                    ' chosen location with the type picked in the dialog.
                    Action__Create_Cattle(CType(fpsGroupMatch.ActiveSheet.Cells(e.Row, e.Column - 1).Value, String), newGroupName, frmCSVImportCreateCattleGroup.type, True)
                    Dim ct As New ComboBoxCellType
                    Dim items As New List(Of String)
                    ' This short list holds the new name only until the refresh below replaces it
                    ' with the location's full group list.
                    items.Add(newGroupName)
                    items.Add(RM.GetString("Create New Group"))
                    ct.Items = items.ToArray
                    ct.Editable = False
                    ct.MaxDrop = 6
                    fpsGroupMatch.ActiveSheet.Cells(e.Row, 5).CellType = ct
                    fpsGroupMatch.ActiveSheet.Cells(e.Row, 5).Value = newGroupName
                    fpsGroupMatch.ActiveSheet.Cells(e.Row, 5).Locked = False
                    fpsGroupMatch.ActiveSheet.Cells(e.Row, 5).Border = New FarPoint.Win.LineBorder(Color.Black)
                    fpsGroupMatch.ActiveSheet.Cells(e.Row, 5).HorizontalAlignment = CellHorizontalAlignment.Center
                    RefreshGroupTabComboBoxes()
                    Exit Sub
                End If
            ElseIf e.Column = 5 Then
                ' Choosing an existing group still refreshes every row, so other rows with the
                ' same location stop offering that group.
                RefreshGroupTabComboBoxes()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' The import tab is shown first, then the matches are saved to disk before being copied to the
    ''' import grid.
    ''' </summary>
    Private Sub BtnCloseGroupMatch_Click(sender As Object, e As EventArgs) Handles btnCloseGroupMatch.Click
        tabMain.SelectedTab = tpImport
        SaveGroupMatches()
        MoveGroupMatchesToFpsImport()
    End Sub

    ''' <summary>
    ''' Rebuilds the location and group drop-downs of each data row from the farm's current
    ''' locations and groups, keeping each row's existing choices where they are still offered.
    ''' </summary>
    Private Sub RefreshGroupTabComboBoxes()
        fpsGroupMatch.Select()
        For i As Integer = 3 To fpsGroupMatch.ActiveSheet.RowCount - 1 Step +1


            ' The value is read before the cell type is replaced and written back after, so the
            ' user's choice survives the new list.
            Dim locst As String = CType(fpsGroupMatch.ActiveSheet.Cells(i, 4).Value, String)

            Dim ct As New ComboBoxCellType
            Dim items As New List(Of String)
            items.Add(RM.GetString("Do Not Match"))
            For Each l As Loc In currentFarm.Locations
                items.Add(l.Name)
            Next
            items.Add(RM.GetString("Create New Location"))
            ct.Items = items.ToArray
            ct.Editable = False
            ct.MaxDrop = 6
            ct.EditorValue = EditorValue.String
            fpsGroupMatch.ActiveSheet.Cells(i, 4).CellType = ct
            fpsGroupMatch.ActiveSheet.Cells(i, 4).Value = locst
            fpsGroupMatch.ActiveSheet.Cells(i, 4).Locked = False
            fpsGroupMatch.ActiveSheet.Cells(i, 4).Border = New FarPoint.Win.LineBorder(Color.Black)
            fpsGroupMatch.ActiveSheet.Cells(i, 4).HorizontalAlignment = CellHorizontalAlignment.Center

            ' Read after the location cell is rebuilt, and written back below only if the new
            ' group list still offers it.
            Dim groupst As String = CType(fpsGroupMatch.ActiveSheet.Cells(i, 5).Value, String)

            ' A row without a location can have no group, so its group cell is forced to "Do Not
            ' Match", the only item in its list.
            If fpsGroupMatch.ActiveSheet.Cells(i, 4).Value = RM.GetString("Do Not Match") Then
                Dim ct2 As New ComboBoxCellType
                Dim items2 As New List(Of String)
                items2.Add(RM.GetString("Do Not Match"))
                ct2.Items = items2.ToArray
                ct2.Editable = False
                ct2.EditorValue = EditorValue.String
                fpsGroupMatch.ActiveSheet.Cells(i, 5).CellType = ct2
                fpsGroupMatch.ActiveSheet.Cells(i, 5).Value = RM.GetString("Do Not Match")
                fpsGroupMatch.ActiveSheet.Cells(i, 5).Locked = False
                fpsGroupMatch.ActiveSheet.Cells(i, 5).Border = New FarPoint.Win.LineBorder(Color.Black)
                fpsGroupMatch.ActiveSheet.Cells(i, 5).HorizontalAlignment = CellHorizontalAlignment.Center
            ElseIf Not String.IsNullOrWhiteSpace(CType(fpsGroupMatch.ActiveSheet.Cells(i, 4).Value, String)) Then
                ' A blank location leaves the group cell untouched; a named location gets "Do Not
                ' Match", its groups, and possibly "Create New Group".
                Dim ct2 As New ComboBoxCellType
                Dim items2 As New List(Of String)
                items2.Add(RM.GetString("Do Not Match"))

                ' currentFarm.Locations is indexed by the location name held in column 4.
                Dim currentLoc As Loc = currentFarm.Locations(fpsGroupMatch.ActiveSheet.Cells(i, 4).Value)
                For Each g As Cattle_Group In currentLoc.Cattle_Groups
                    items2.Add(g.Name)
                Next

                ' A group already picked in another row with the same location is removed from
                ' this row's list. For example, if rows 3 and 4 both use "North" and row 3 has
                ' group "A", row 4's list omits "A" while row 3 keeps it, because j = i is
                ' skipped. The scan starts at row 2.
                For j As Integer = 2 To fpsGroupMatch.ActiveSheet.RowCount - 1 Step +1
                    If Not (j = i) And fpsGroupMatch.ActiveSheet.Cells(j, 5).Value <> RM.GetString("Do Not Match") And fpsGroupMatch.ActiveSheet.Cells(j, 4).Value = fpsGroupMatch.ActiveSheet.Cells(i, 4).Value Then
                        items2.Remove(CType(fpsGroupMatch.ActiveSheet.Cells(j, 5).Value, String))
                    End If
                Next

                ' The "No Location" entry never offers "Create New Group".
                If fpsGroupMatch.ActiveSheet.Cells(i, 4).Value <> RM.GetString("No Location") Then
                    items2.Add(RM.GetString("Create New Group"))
                End If

                ct2.Items = items2.ToArray
                ct2.Editable = False
                ct2.MaxDrop = 6
                ct2.EditorValue = EditorValue.String
                fpsGroupMatch.ActiveSheet.Cells(i, 5).CellType = ct2
                ' The previous group is written back only when the new list still contains it.
                If Not String.IsNullOrEmpty(groupst) And items2.Contains(groupst) Then
                    fpsGroupMatch.ActiveSheet.Cells(i, 5).Value = groupst
                End If
                fpsGroupMatch.ActiveSheet.Cells(i, 5).Locked = False
                fpsGroupMatch.ActiveSheet.Cells(i, 5).Border = New FarPoint.Win.LineBorder(Color.Black)
                fpsGroupMatch.ActiveSheet.Cells(i, 5).HorizontalAlignment = CellHorizontalAlignment.Center

            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the row matches to a file beside the data map, keyed by the two field names in row 1,
    ''' columns 0 and 1.
    ''' </summary>
    Private Sub SaveGroupMatches()
        ' Nothing is saved until row 1, column 0 holds a field name rather than being empty or
        ' showing the "Primary Field" prompt.
        If Not (String.IsNullOrEmpty(CType(fpsGroupMatch.ActiveSheet.Cells(1, 0).Value, String)) Or fpsGroupMatch.ActiveSheet.Cells(1, 0).Value = RM.GetString("Primary Field")) Then
            Try
                Dim groupPath As String

                ' The path is dataMapPath with its last three characters replaced by "group", so
                ' "herd.map" becomes "herd.group".
                groupPath = dataMapPath.Substring(0, dataMapPath.Length - 3) + "group"
                ' Each line holds comma-separated fields in double quotes: the first line has the
                ' two key field names, and each later line has a record's column 0 and 1 values,
                ' its location and its group.
                If Not System.IO.File.Exists((groupPath)) Then
                    Dim zcreate As IO.FileStream = System.IO.File.Create(groupPath)
                    Using zwriter As New StreamWriter(zcreate)

                        zwriter.WriteLine("""" + fpsGroupMatch.ActiveSheet.Cells(1, 0).Value + """,""" + fpsGroupMatch.ActiveSheet.Cells(1, 1).Value + """")


                        For i As Integer = 3 To fpsGroupMatch.ActiveSheet.RowCount - 1 Step +1
                            If Not String.IsNullOrEmpty(CType(fpsGroupMatch.ActiveSheet.Cells(i, 4).Value, String)) And Not String.IsNullOrEmpty(CType(fpsGroupMatch.ActiveSheet.Cells(i, 5).Value, String)) Then
                                ' Rows lacking a location or a group are left out of the file.
                                zwriter.WriteLine("""" + fpsGroupMatch.ActiveSheet.Cells(i, 0).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 1).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 4).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 5).Value.ToString + """")
                            End If
                        Next

                    End Using
                Else

                    ' An existing file is either rewritten or merged, depending on whether its
                    ' first line names the same two key fields.
                    Dim currentGroupFile As List(Of String) = IO.File.ReadAllLines(groupPath).ToList

                    ' Splitting on the double-quote character puts the first field at index 1 and
                    ' the second at index 3; for "a","b" the parts are "", "a", ",", "b", "".
                    Dim firstLine() As String = currentGroupFile.Item(0).Split(Chr(34))
                    ' Different key fields mean the old lines can't be matched to these records,
                    ' so the file is replaced with the current grid's rows only.
                    If firstLine(1) <> fpsGroupMatch.ActiveSheet.Cells(1, 0).Value Or firstLine(3) <> fpsGroupMatch.ActiveSheet.Cells(1, 1).Value Then
                        Dim zcreate As IO.FileStream = System.IO.File.Create(groupPath)
                        Using zwriter As New StreamWriter(zcreate)

                            zwriter.WriteLine("""" + fpsGroupMatch.ActiveSheet.Cells(1, 0).Value + """,""" + fpsGroupMatch.ActiveSheet.Cells(1, 1).Value + """")


                            For i As Integer = 3 To fpsGroupMatch.ActiveSheet.RowCount - 1 Step +1
                                If Not String.IsNullOrEmpty(CType(fpsGroupMatch.ActiveSheet.Cells(i, 4).Value, String)) And Not String.IsNullOrEmpty(CType(fpsGroupMatch.ActiveSheet.Cells(i, 5).Value, String)) Then
                                    zwriter.WriteLine("""" + fpsGroupMatch.ActiveSheet.Cells(i, 0).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 1).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 4).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 5).Value.ToString + """")
                                End If
                            Next

                        End Using
                    Else


                        ' With the same key fields, each row that has both a location and a group
                        ' replaces the line whose first two values equal its columns 0 and 1, or
                        ' is appended if no line matches; lines for records not in the grid are
                        ' kept.
                        For i As Integer = 3 To fpsGroupMatch.ActiveSheet.RowCount - 1 Step +1
                            If Not String.IsNullOrEmpty(CType(fpsGroupMatch.ActiveSheet.Cells(i, 4).Value, String)) And Not String.IsNullOrEmpty(CType(fpsGroupMatch.ActiveSheet.Cells(i, 5).Value, String)) Then
                                ' The loop ends with an append at j = Count, so its upper bound of
                                ' Count + 1 is never reached; the search begins at the first line,
                                ' header included.
                                For j As Integer = 0 To currentGroupFile.Count + 1 Step +1
                                    If j = currentGroupFile.Count Then
                                        currentGroupFile.Add("""" + fpsGroupMatch.ActiveSheet.Cells(i, 0).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 1).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 4).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 5).Value.ToString + """")
                                        Exit For
                                    End If
                                    ' Lines are matched on their first two values only, so a new
                                    ' location or group overwrites the old line. For example,
                                    ' "12","Red","North","A" becomes "12","Red","North","B" when
                                    ' that row now shows group B.
                                    Dim currentLine() As String = currentGroupFile.Item(j).Split(Chr(34))
                                    If currentLine(1) = fpsGroupMatch.ActiveSheet.Cells(i, 0).Value.ToString And currentLine(3) = fpsGroupMatch.ActiveSheet.Cells(i, 1).Value.ToString Then
                                        currentGroupFile(j) = """" + fpsGroupMatch.ActiveSheet.Cells(i, 0).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 1).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 4).Value.ToString + """,""" + fpsGroupMatch.ActiveSheet.Cells(i, 5).Value.ToString + """"
                                        Exit For
                                    End If
                                Next
                            End If
                        Next

                        ' The merged lines are written back in one call, replacing the whole file.
                        System.IO.File.WriteAllLines(groupPath, currentGroupFile.ToArray)
                    End If
                End If
            Catch ex As Exception
                ' Any error while reading or writing is shown to the user, and the save stops
                ' there.
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

End Class

' Restores saved location and cattle-group matches into the group match grid, copies the chosen
' matches into the import grid, and handles the settings tab, with a class of validation ranges
' per animal type. Saved matches come from a companion file next to the data map. LoadGroupMatches
' fills per-row combo boxes from currentFarm. Leaving the group match panel pushes the matches
' into fpsImport before saving them. The settings handlers share the settingsChanged flag with the
' combo change events, and saving rebuilds both grids, replacing their sheets with fresh ones if
' the rebuild throws.
Option Strict Off
Option Explicit On


Imports System.Data.OleDb
Imports System.IO
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports ADODB
Imports ADOX

Partial Public Class frmCSVImport
    Inherits System.Windows.Forms.Form

#Region "Spreadsheet - User Interface"
    Private Sub LoadGroupMatches()
        ' The companion path drops the last three characters of dataMapPath and appends "group",
        ' so "C:\x\herd.map" becomes "C:\x\herd.group". A dataMapPath shorter than three
        ' characters would make Substring throw.
        If File.Exists(dataMapPath.Substring(0, dataMapPath.Length - 3) & "group") Then
            Using fileReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(dataMapPath.Substring(0, dataMapPath.Length - 3) & "group", System.Text.Encoding.UTF8)
            fileReader.TextFieldType = FileIO.FieldType.Delimited
            fileReader.SetDelimiters(",")
            Dim chkH() As String
            fileReader.HasFieldsEnclosedInQuotes = True
            ' The first record is a header whose first two fields must equal row 1, columns 0 and
            ' 1 of the grid. If they differ, no rows are restored and only
            ' RefreshGroupTabComboBoxes runs.
            chkH = fileReader.ReadFields


            If (fpsGroupMatch.ActiveSheet.Cells(1, 0).Value = chkH(0) And
                fpsGroupMatch.ActiveSheet.Cells(1, 1).Value = chkH(1)) Then
                Dim allData As New List(Of String())
                'import data from file and mapping to spreadsheet

                Do Until fileReader.EndOfData
                    ' The remaining records are held in memory so each grid row can scan all of
                    ' them. Fields 0 and 1 are the row key, field 2 is the location name and field
                    ' 3 is the group name.
                    allData.Add(fileReader.ReadFields)
                Loop


                'loop over import file starting at row 3 till last row
                For rowIndex As Integer = 3 To fpsGroupMatch.ActiveSheet.RowCount - 1

                    ' Grid rows from 3 onward are data rows. A record matches when its first two
                    ' fields equal columns 0 and 1 of the row.
                    For Each iRow As String() In allData

                        If iRow(0) = fpsGroupMatch.ActiveSheet.Cells(rowIndex, 0).Value _
                        And iRow(1) = fpsGroupMatch.ActiveSheet.Cells(rowIndex, 1).Value Then
                            ' The location list is "Do Not Match", then every farm location in
                            ' collection order, then "Create New Location". It is set as a
                            ' non-editable drop-down, so only these entries can be chosen.
                            Dim ct As New ComboBoxCellType
                            Dim ItemList As New List(Of String)
                            ItemList.Add(RM.GetString("Do Not Match"))

                            For Each farmLocation As Loc In currentFarm.Locations
                                ItemList.Add(farmLocation.Name)
                            Next

                            ItemList.Add(RM.GetString("Create New Location"))
                            ct.Items = ItemList.ToArray
                            ct.Editable = False
                            ct.MaxDrop = 6

                            fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).CellType = ct


                            ' A stored location is restored only while it still exists on the
                            ' farm. Otherwise the cell keeps whatever it held before.
                            If currentFarm.Location_Exists(iRow(2)) Then
                                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).Value = iRow(2)
                            End If

                            fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).Locked = False
                            fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).Border = New LineBorder(Drawing.Color.Black)

                            fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).HorizontalAlignment = CellHorizontalAlignment.Center

                            ' The group drop-down is built only once the location cell has a
                            ' value. Its entries depend on the chosen location, which is looked up
                            ' by name in currentFarm.Locations.
                            If Not String.IsNullOrEmpty(fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).Value) Then
                                Dim ct2 As New ComboBoxCellType
                                Dim ItemList2 As New List(Of String)
                                ItemList2.Add(RM.GetString("Do Not Match"))
                                Dim selectedLocation As Loc = currentFarm.Locations(fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).Value)
                                If Not selectedLocation Is Nothing Then
                                    For Each cg As Cattle_Group In selectedLocation.Cattle_Groups
                                        ItemList2.Add(cg.Name)
                                    Next
                                End If

                                ' "Create New Group" is offered only when a real location is
                                ' chosen, not "Do Not Match".
                                If fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).Value <> RM.GetString("Do Not Match") Then
                                    ItemList2.Add(RM.GetString("Create New Group"))
                                End If

                                ct2.Items = ItemList2.ToArray
                                ct2.Editable = False
                                ct2.MaxDrop = 6

                                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 5).CellType = ct2

                                ' If the stored group no longer exists under the stored location,
                                ' the location cell is blanked instead.
                                ' MoveGroupMatchesToFpsImport then treats the row as unmatched.
                                If currentFarm.Cattle_Group_Exists(iRow(2), iRow(3)) Then
                                    fpsGroupMatch.ActiveSheet.Cells(rowIndex, 5).Value = iRow(3)
                                Else
                                    fpsGroupMatch.ActiveSheet.Cells(rowIndex, 4).Value = ""
                                End If

                                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 5).Locked = False
                                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 5).Border = New LineBorder(Drawing.Color.Black)

                                fpsGroupMatch.ActiveSheet.Cells(rowIndex, 5).HorizontalAlignment = CellHorizontalAlignment.Center
                                ' The scan stops at the first record that gave a non-empty
                                ' location. A record whose location was not restored lets the scan
                                ' continue to later records with the same key.
                                Exit For
                            End If
                        End If
                    Next


                Next
            End If
            ' This runs for an existing file whether or not the header matched. It does not run
            ' when the file is absent.
            RefreshGroupTabComboBoxes()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Matches are copied into the import grid first and saved afterwards, each time the panel
    ''' loses focus.
    ''' </summary>
    Private Sub TlpGroupMatch_Leave(sender As Object, e As EventArgs) Handles tlpGroupMatch.Leave
        MoveGroupMatchesToFpsImport()
        SaveGroupMatches()
    End Sub
    ''' <summary>
    ''' Group match row r feeds import row r - 2, so row 3 maps to import row 1. The group (column
    ''' 5) goes to import column 1 and the location (column 4) goes to import column 2. Import
    ''' column 0 holds a True/False flag.
    ''' </summary>
    Private Sub MoveGroupMatchesToFpsImport()
        Try
            For rowIndexGroupMatch As Integer = 3 To fpsGroupMatch.ActiveSheet.RowCount - 1

                ' A row counts as unmatched if either cell is empty or holds "Do Not Match". Its
                ' import row is then cleared and flagged False.
                If (fpsGroupMatch.ActiveSheet.Cells(rowIndexGroupMatch, 4).Value = RM.GetString("Do Not Match") Or
                    fpsGroupMatch.ActiveSheet.Cells(rowIndexGroupMatch, 5).Value = RM.GetString("Do Not Match") Or
                    String.IsNullOrEmpty(fpsGroupMatch.ActiveSheet.Cells(rowIndexGroupMatch, 4).Value) Or
                    String.IsNullOrEmpty(fpsGroupMatch.ActiveSheet.Cells(rowIndexGroupMatch, 5).Value)) Then

                    fpsImport.ActiveSheet.Cells(rowIndexGroupMatch - 2, 1).Value = ""
                    fpsImport.ActiveSheet.Cells(rowIndexGroupMatch - 2, 2).Value = ""
                    fpsImport.ActiveSheet.Cells(rowIndexGroupMatch - 2, 0).Value = False
                Else
                    fpsImport.ActiveSheet.Cells(rowIndexGroupMatch - 2, 1).Value = fpsGroupMatch.ActiveSheet.Cells(rowIndexGroupMatch, 5).Value
                    fpsImport.ActiveSheet.Cells(rowIndexGroupMatch - 2, 2).Value = fpsGroupMatch.ActiveSheet.Cells(rowIndexGroupMatch, 4).Value
                    ' The flag is set True only when both copied cells display non-empty text.
                    ' Otherwise column 0 keeps its previous value.
                    If Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndexGroupMatch - 2, 1).Text) And
                        Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(rowIndexGroupMatch - 2, 2).Text) Then
                        fpsImport.ActiveSheet.Cells(rowIndexGroupMatch - 2, 0).Value = True
                    End If
                End If
            Next
            ' Validation and resizing of the import grid run after all rows are copied. Any
            ' exception in this method is caught here, so callers never see it.
            CheckImportData()
            ResizeFpsImport()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This branch runs when column 1 is visible. Each of the six columns gets its preferred width,
    ''' and column 2 gets 60 extra.
    ''' </summary>
    Private Sub ResizeFpsGroupMatch()
        If fpsGroupMatch.ActiveSheet.Columns(1).Visible Then
            'size fps column to fit inside of form
            fpsGroupMatch.ActiveSheet.Columns(0).Width = fpsGroupMatch.ActiveSheet.Columns(0).GetPreferredWidth
            fpsGroupMatch.ActiveSheet.Columns(1).Width = fpsGroupMatch.ActiveSheet.Columns(1).GetPreferredWidth
            fpsGroupMatch.ActiveSheet.Columns(2).Width = fpsGroupMatch.ActiveSheet.Columns(2).GetPreferredWidth + 60
            fpsGroupMatch.ActiveSheet.Columns(3).Width = fpsGroupMatch.ActiveSheet.Columns(3).GetPreferredWidth
            fpsGroupMatch.ActiveSheet.Columns(4).Width = fpsGroupMatch.ActiveSheet.Columns(4).GetPreferredWidth
            fpsGroupMatch.ActiveSheet.Columns(5).Width = fpsGroupMatch.ActiveSheet.Columns(5).GetPreferredWidth

            ' The leftover is the control width minus all column widths, the vertical scroll bar
            ' and a 30-pixel margin. A negative leftover shrinks every column.
            Dim iwidth As Integer = ((fpsGroupMatch.Width - fpsGroupMatch.ActiveSheet.Columns(0).Width - fpsGroupMatch.ActiveSheet.Columns(1).Width - fpsGroupMatch.ActiveSheet.Columns(2).Width - fpsGroupMatch.ActiveSheet.Columns(3).Width - fpsGroupMatch.ActiveSheet.Columns(4).Width - fpsGroupMatch.ActiveSheet.Columns(5).Width) - fpsGroupMatch.VerticalScrollBarWidth - 30)
            ' The division gives a Double that is rounded back to Integer. For example, a leftover
            ' of 250 / 6 = 41.67 becomes 42, so the six columns gain 252 in total and can overrun
            ' by a few pixels.
            iwidth = (iwidth / 6)
            fpsGroupMatch.ActiveSheet.Columns(0).Width = fpsGroupMatch.ActiveSheet.Columns(0).Width + iwidth
            fpsGroupMatch.ActiveSheet.Columns(1).Width = fpsGroupMatch.ActiveSheet.Columns(1).Width + iwidth
            fpsGroupMatch.ActiveSheet.Columns(2).Width = fpsGroupMatch.ActiveSheet.Columns(2).Width + iwidth
            fpsGroupMatch.ActiveSheet.Columns(3).Width = fpsGroupMatch.ActiveSheet.Columns(3).Width + iwidth
            fpsGroupMatch.ActiveSheet.Columns(4).Width = fpsGroupMatch.ActiveSheet.Columns(4).Width + iwidth
            fpsGroupMatch.ActiveSheet.Columns(5).Width = fpsGroupMatch.ActiveSheet.Columns(5).Width + iwidth
        Else
            'size fps column to fit inside of form
            fpsGroupMatch.ActiveSheet.Columns(0).Width = fpsGroupMatch.ActiveSheet.Columns(0).GetPreferredWidth
            ' With column 1 hidden, only five columns are sized, and column 5 takes the extra 60
            ' instead of column 2.
            fpsGroupMatch.ActiveSheet.Columns(5).Width = fpsGroupMatch.ActiveSheet.Columns(5).GetPreferredWidth + 60
            fpsGroupMatch.ActiveSheet.Columns(2).Width = fpsGroupMatch.ActiveSheet.Columns(2).GetPreferredWidth
            fpsGroupMatch.ActiveSheet.Columns(3).Width = fpsGroupMatch.ActiveSheet.Columns(3).GetPreferredWidth
            fpsGroupMatch.ActiveSheet.Columns(4).Width = fpsGroupMatch.ActiveSheet.Columns(4).GetPreferredWidth

            Dim iwidth As Integer = ((fpsGroupMatch.Width - fpsGroupMatch.ActiveSheet.Columns(0).Width - fpsGroupMatch.ActiveSheet.Columns(5).Width - fpsGroupMatch.ActiveSheet.Columns(2).Width - fpsGroupMatch.ActiveSheet.Columns(3).Width - fpsGroupMatch.ActiveSheet.Columns(4).Width) - fpsGroupMatch.VerticalScrollBarWidth - 30)
            ' For example, a leftover of 250 / 5 = 50 is added to each of the five visible
            ' columns.
            iwidth = (iwidth / 5)
            fpsGroupMatch.ActiveSheet.Columns(0).Width = fpsGroupMatch.ActiveSheet.Columns(0).Width + iwidth
            fpsGroupMatch.ActiveSheet.Columns(5).Width = fpsGroupMatch.ActiveSheet.Columns(5).Width + iwidth
            fpsGroupMatch.ActiveSheet.Columns(2).Width = fpsGroupMatch.ActiveSheet.Columns(2).Width + iwidth
            fpsGroupMatch.ActiveSheet.Columns(3).Width = fpsGroupMatch.ActiveSheet.Columns(3).Width + iwidth
            fpsGroupMatch.ActiveSheet.Columns(4).Width = fpsGroupMatch.ActiveSheet.Columns(4).Width + iwidth
        End If
    End Sub

#End Region
#Region "_gui"
    ''' <summary>
    ''' Changes are only prompted for when leaving the tab. Yes and No trigger the same code as the
    ''' Save and Discard buttons.
    ''' </summary>
    Private Sub tpSettings_Leave(sender As Object, e As EventArgs) Handles tpSettings.Leave
        If settingsChanged Then
            Dim result As DialogResult = MessageBox.Show(RM.GetString("Would you like to save the changes you have made?"),
                                                         RM.GetString("Settings Changed"), MessageBoxButtons.YesNo)
            If result = DialogResult.Yes Then
                btnSaveSettings.PerformClick()
            End If
            If result = DialogResult.No Then
                btnDiscardSettings.PerformClick()
            End If
        End If
    End Sub
    Private Sub BtnSaveSettings_Click(sender As Object, e As EventArgs) Handles btnSaveSettings.Click
        ' Index 0 of the separator list and index 1 of the decimal list both stand for comma. That
        ' combination is rejected and the combos are reverted to the stored settings.
        If cbDataSeparator.SelectedIndex = 0 And cbDecimalSymbol.SelectedIndex = 1 Then
            MessageBox.Show(RM.GetString("Comma cannot be selected as both the decimal symbol and the data separator"))
            btnDiscardSettings.PerformClick()
            Exit Sub
        End If
        ' The selected items are written to My.Settings and saved before the grids are rebuilt.
        ' The flag is cleared here too, so a failed rebuild still counts as saved.
        My.Settings.CSVImportCalvingInt = cbCalvingInt.SelectedItem
        My.Settings.CSVImportDataSeparator = cbDataSeparator.SelectedItem
        My.Settings.CSVImportDecimalSymbol = cbDecimalSymbol.SelectedItem
        My.Settings.CSVImportUnit = cbUnits.SelectedItem
        My.Settings.CSVImportMilkProtein = cbMilkProtein.SelectedItem
        My.Settings.Save()
        settingsChanged = False
        Try 'Import settings may cause exception with Import and Group Match Grid

            ' Both grids are rebuilt with the new settings, the group match grid first, and then
            ' the matches are copied across again.
            PopulateGroupMatchfps()
            PopulateImportfps()

            MoveGroupMatchesToFpsImport()
        Catch ex As Exception
            ' On failure, both grids get fresh sheets. When a data map and an import file are both
            ' set, the user is told, the import file is forgotten and the data map is reloaded.
            fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
            fpsImport.Sheets.Add(getImportSheet())
            fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
            fpsGroupMatch.Sheets.Add(getGroupMatchSheet())
            If String.IsNullOrEmpty(dataMapPath) = False And String.IsNullOrEmpty(importFilePath) = False Then
                MessageBox.Show(RM.GetString("Import file can not be read with selected settings"))
                importFilePath = ""
                txtImportFile.Text = ""
                LoadDataMapFile()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Setting SelectedItem can raise the SelectedIndexChanged handlers below, which set
    ''' settingsChanged. Clearing the flag must therefore come last.
    ''' </summary>
    Private Sub BtnDiscardSettings_Click(sender As Object, e As EventArgs) Handles btnDiscardSettings.Click
        cbCalvingInt.SelectedItem = My.Settings.CSVImportCalvingInt
        cbDataSeparator.SelectedItem = My.Settings.CSVImportDataSeparator
        cbDecimalSymbol.SelectedItem = My.Settings.CSVImportDecimalSymbol
        cbMilkProtein.SelectedItem = My.Settings.CSVImportMilkProtein
        cbUnits.SelectedItem = My.Settings.CSVImportUnit
        settingsChanged = False
    End Sub
    Private Sub CbUnits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbUnits.SelectedIndexChanged
        ' Each of these handlers only marks unsaved changes, which tpSettings_Leave checks for.
        settingsChanged = True
    End Sub
    Private Sub CbMilkProtein_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMilkProtein.SelectedIndexChanged
        settingsChanged = True
    End Sub
    Private Sub CbCalvingInt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCalvingInt.SelectedIndexChanged
        settingsChanged = True
    End Sub
    Private Sub CbDecimalSymbol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDecimalSymbol.SelectedIndexChanged
        settingsChanged = True
    End Sub
    Private Sub CbDataSeparator_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDataSeparator.SelectedIndexChanged
        settingsChanged = True
    End Sub

#End Region

End Class

''' <summary>
''' Holds the lower and upper bounds used to check imported cattle values. Age fields are Single,
''' and day and interval counts are Integer.
''' </summary>
Public Class clsMinMax
    Public Age_MIN As Single
    Public Age_MAX As Single
    Public DaysPreg_MIN As Integer
    Public DaysPreg_MAX As Integer
    Public DaysSinceCalving_MIN As Integer
    Public DaysSinceCalving_MAX As Integer
    Public CalvingInterval_MIN As Integer
    Public CalvingInterval_MAX As Integer
    Public CBW_MIN As Single
    Public CBW_MAX As Single
    Public AOFC_MIN As Single
    Public AOFC_MAX As Single
    Public MilkProduction_MIN As Single
    Public MilkProduction_MAX As Single
    Public MilkFat_MIN As Single
    Public MilkFat_MAX As Single
    Public MilkProtein_MIN As Single
    Public MilkProtein_MAX As Single
    Public MilkLactose_MIN As Single
    Public MilkLactose_MAX As Single
    ''' <summary>
    ''' The body condition score bounds of 1 to 5 are constants, the same for every animal type and
    ''' untouched by SetMinMaxValues.
    ''' </summary>
    Public Const BCS5_MIN As Single = 1
    Public Const BCS5_MAX As Single = 5
    Public MeanFBW_MIN As Single
    Public MeanFBW_MAX As Single
    Public ADG_MIN As Single
    Public ADG_MAX As Single
    ''' <summary>
    ''' AnimalType must equal one of the case labels exactly. For any other text, every field keeps
    ''' its earlier value, which is 0 on a new instance.
    ''' </summary>
    Public Sub SetMinMaxValues(ByVal AnimalType As String)
        'Set min max values for validation of cattle records
        Select Case AnimalType
            ' Lactating dairy and beef cows share one range set, for example age 18 to 240 months
            ' and milk up to 200 kg.
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                Age_MIN = 18            'months
                Age_MAX = 240           'months
                DaysPreg_MIN = 0        'days
                DaysPreg_MAX = 290      'days
                DaysSinceCalving_MIN = 0    'days
                DaysSinceCalving_MAX = 730  'days
                CalvingInterval_MIN = 9         'months
                CalvingInterval_MAX = 60        'months
                CBW_MIN = 20        'kg
                CBW_MAX = 75        'kg
                AOFC_MIN = 15           'kg
                AOFC_MAX = 72           'kg
                MilkProduction_MIN = 0  'kg
                MilkProduction_MAX = 200    'kg
                MilkFat_MIN = 0             '%
                MilkFat_MAX = 10            '%
                MilkProtein_MIN = 0           '%
                MilkProtein_MAX = 10          '%
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                MeanFBW_MIN = 208               'kg
                MeanFBW_MAX = 1563              'kg
                ADG_MIN = 0             'kg
                ADG_MAX = 5             'kg
            ' Dry cows keep cow ranges, but days since calving and all milk fields have both
            ' bounds at 0, so the only value in range is 0.
            Case "Dry Cow"
                Age_MIN = 18            'months
                Age_MAX = 240           'months
                DaysPreg_MIN = 0        'days
                DaysPreg_MAX = 290      'days
                DaysSinceCalving_MIN = 0    'days
                DaysSinceCalving_MAX = 0  'days
                CalvingInterval_MIN = 9         'months
                CalvingInterval_MAX = 60        'months
                CBW_MIN = 20        'kg
                CBW_MAX = 75        'kg
                AOFC_MIN = 15           'kg
                AOFC_MAX = 72           'kg
                MilkProduction_MIN = 0  'kg
                MilkProduction_MAX = 0    'kg
                MilkFat_MIN = 0             '%
                MilkFat_MAX = 0            '%
                MilkProtein_MIN = 0           '%
                MilkProtein_MAX = 0          '%
                MilkLactose_MIN = 0
                MilkLactose_MAX = 0
                MeanFBW_MIN = 208               'kg
                MeanFBW_MAX = 1563              'kg
                ADG_MIN = 0             'kg
                ADG_MAX = 5             'kg
            ' Replacement heifers start at 1 month of age with a lower body-weight minimum of 26
            ' kg. Calving-interval bounds are 0.
            Case "Replacement Heifer"
                Age_MIN = 1            'months
                Age_MAX = 240           'months
                DaysPreg_MIN = 0        'days
                DaysPreg_MAX = 290      'days
                DaysSinceCalving_MIN = 0    'days
                DaysSinceCalving_MAX = 0  'days
                CalvingInterval_MIN = 0         'months
                CalvingInterval_MAX = 0        'months
                CBW_MIN = 20        'kg
                CBW_MAX = 75        'kg
                AOFC_MIN = 15           'kg
                AOFC_MAX = 72           'kg
                MilkProduction_MIN = 0  'kg
                MilkProduction_MAX = 0    'kg
                MilkFat_MIN = 0             '%
                MilkFat_MAX = 0            '%
                MilkProtein_MIN = 0           '%
                MilkProtein_MAX = 0          '%
                MilkLactose_MIN = 0
                MilkLactose_MAX = 0
                MeanFBW_MIN = 26               'kg
                MeanFBW_MAX = 1563              'kg
                ADG_MIN = 0             'kg
                ADG_MAX = 5             'kg
            ' For growing and finishing cattle, pregnancy, calving, calf birth weight, AOFC and
            ' all milk bounds are 0. Only age, mean body weight and daily gain have real ranges.
            Case "Growing/Finishing"
                Age_MIN = 1            'months
                Age_MAX = 240           'months
                DaysPreg_MIN = 0        'days
                DaysPreg_MAX = 0      'days
                DaysSinceCalving_MIN = 0    'days
                DaysSinceCalving_MAX = 0  'days
                CalvingInterval_MIN = 0         'months
                CalvingInterval_MAX = 0        'months
                CBW_MIN = 0        'kg
                CBW_MAX = 0       'kg
                AOFC_MIN = 0           'kg
                AOFC_MAX = 0           'kg
                MilkProduction_MIN = 0  'kg
                MilkProduction_MAX = 0    'kg
                MilkFat_MIN = 0             '%
                MilkFat_MAX = 0            '%
                MilkProtein_MIN = 0           '%
                MilkProtein_MAX = 0          '%
                MilkLactose_MIN = 0
                MilkLactose_MAX = 0
                MeanFBW_MIN = 26               'kg
                MeanFBW_MAX = 1563              'kg
                ADG_MIN = 0             'kg
                ADG_MAX = 5             'kg
            ' Dual purpose uses the same values as lactating cows.
            Case "Dual Purpose"
                Age_MIN = 18            'months
                Age_MAX = 240           'months
                DaysPreg_MIN = 0        'days
                DaysPreg_MAX = 290      'days
                DaysSinceCalving_MIN = 0    'days
                DaysSinceCalving_MAX = 730  'days
                CalvingInterval_MIN = 9         'months
                CalvingInterval_MAX = 60        'months
                CBW_MIN = 20        'kg
                CBW_MAX = 75        'kg
                AOFC_MIN = 15           'kg
                AOFC_MAX = 72           'kg
                MilkProduction_MIN = 0  'kg
                MilkProduction_MAX = 200    'kg
                MilkFat_MIN = 0             '%
                MilkFat_MAX = 10            '%
                MilkProtein_MIN = 0           '%
                MilkProtein_MAX = 10          '%
                MilkLactose_MIN = 0           '%
                MilkLactose_MAX = 10          '%
                MeanFBW_MIN = 208               'kg
                MeanFBW_MAX = 1563              'kg
                ADG_MIN = 0             'kg
                ADG_MAX = 5             'kg
        End Select

    End Sub

End Class

' Lets the user import herd data from a delimited text file, driven by a data map file, with a
' separate group-match grid and import settings. Load empties the three spreads, restores saved
' settings and the last data map, sets captions, and then adds base sheets. Choosing a map file or
' an import file reruns the same chain: LoadDataMapFile, then FillInImportData, then
' PopulateImportfps, then PopulateGroupMatchfps and MoveGroupMatchesToFpsImport. When a step
' fails, the affected spread's active sheet is removed and replaced by a fresh one from
' getImportSheet, getDataMapSheet or getGroupMatchSheet. The path fields are shared between the
' handlers, and each handler checks the other's path with File.Exists before filling.
Imports JALNENEX.Cattle.Classes
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmCSVImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Taken from Farm when the form loads.
    ''' </summary>
    Private currentFarm As clsFarm
    ''' <summary>
    ''' Path of the chosen import file. The data-map browse handler fills data only when this names
    ''' an existing file; it is emptied on close or when the user declines to rebuild an
    ''' incompatible map.
    ''' </summary>
    Dim importFilePath As String
    ''' <summary>
    ''' Path of the data map file in use. The import browse handler proceeds only when this names an
    ''' existing file; failures and close reset it to empty.
    ''' </summary>
    Dim dataMapPath As String

    ''' <summary>
    ''' Set to False only after every combo has received its stored selection, so the restored
    ''' values start out counted as unchanged.
    ''' </summary>
    Dim settingsChanged As Boolean

    Private Sub frmCSVImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts each spread with no sheets. The import and group-match sheets are added at the
        ' end of this handler, and the data-map sheet comes from LoadDataMapFile or the fallback
        ' below.
        fpsImport.Sheets.Clear()
        fpsDataMap.Sheets.Clear()
        fpsGroupMatch.Sheets.Clear()

        currentFarm = Farm
        tabMain.SelectedTab = tpImport

        fpsImport.SetCursor(CursorType.ColumnHeader, System.Windows.Forms.Cursors.Arrow)
        fpsImport.SetCursor(CursorType.RowHeader, System.Windows.Forms.Cursors.Arrow)

        fpsDataMap.SetCursor(CursorType.ColumnHeader, System.Windows.Forms.Cursors.Arrow)
        fpsDataMap.SetCursor(CursorType.RowHeader, System.Windows.Forms.Cursors.Arrow)

        fpsGroupMatch.SetCursor(CursorType.ColumnHeader, System.Windows.Forms.Cursors.Arrow)
        fpsGroupMatch.SetCursor(CursorType.RowHeader, System.Windows.Forms.Cursors.Arrow)

        fpsImport.FocusRenderer = New SolidFocusIndicatorRenderer()
        fpsDataMap.FocusRenderer = New SolidFocusIndicatorRenderer()
        fpsGroupMatch.FocusRenderer = New SolidFocusIndicatorRenderer()


        'Check to see if Data Map Files directory is present
        If IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\JALNENEX\JALNENEX.Cattle.Pro\Data Map Files\") = False Then
            ' Creating the folder here means the default folder used by the map-file dialog
            ' fallback exists.
            IO.Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\JALNENEX\JALNENEX.Cattle.Pro\Data Map Files\")
        End If

        'Set up combos
        cbUnits.DataSource = {RM.GetString("Metric"), RM.GetString("English")}
        cbMilkProtein.DataSource = {RM.GetString("Milk True Protein"), RM.GetString("Milk Crude Protein")}
        cbCalvingInt.DataSource = {RM.GetString("Days"), RM.GetString("Months")}
        cbDecimalSymbol.DataSource = {RM.GetString(". (Period)"), RM.GetString(", (Comma)")}
        cbDataSeparator.DataSource = {RM.GetString(", (Comma)"), RM.GetString("; (Semicolon)"),
                                      RM.GetString("Space"), RM.GetString("Tab")}

        'Pull the settings
        If Not String.IsNullOrWhiteSpace(My.Settings.CSVImportUnit) Then
            cbUnits.SelectedItem = RM.GetString(My.Settings.CSVImportUnit)
        Else
            cbUnits.SelectedIndex = 0
        End If

        If Not String.IsNullOrWhiteSpace(My.Settings.CSVImportMilkProtein) Then
            cbMilkProtein.SelectedItem = RM.GetString(My.Settings.CSVImportMilkProtein)
        Else
            cbMilkProtein.SelectedIndex = 0
        End If

        If Not String.IsNullOrWhiteSpace(My.Settings.CSVImportDecimalSymbol) Then
            cbDecimalSymbol.SelectedItem = RM.GetString(My.Settings.CSVImportDecimalSymbol)
        Else
            cbDecimalSymbol.SelectedIndex = 0
        End If

        If Not String.IsNullOrWhiteSpace(My.Settings.CSVImportDataSeparator) Then
            cbDataSeparator.SelectedItem = RM.GetString(My.Settings.CSVImportDataSeparator)
        Else
            cbDataSeparator.SelectedIndex = 0
        End If

        If Not String.IsNullOrWhiteSpace(My.Settings.CSVImportCalvingInt) Then
            cbCalvingInt.SelectedItem = RM.GetString(My.Settings.CSVImportCalvingInt)
        Else
            cbCalvingInt.SelectedIndex = 0
        End If
        settingsChanged = False

        ' The last map path is reused only if the file still exists; otherwise the text box keeps
        ' its current text.
        If IO.File.Exists(My.Settings.CSVImportLastDataMappingFileLocation) = True Then
            txtDataMappingFile.Text = My.Settings.CSVImportLastDataMappingFileLocation
        End If

        ' If the map cannot be loaded, the active data-map sheet is removed and a blank one from
        ' getDataMapSheet takes its place, so the tab still has a sheet to edit.
        Try
            dataMapPath = txtDataMappingFile.Text
            LoadDataMapFile()
        Catch ex As Exception
            fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
            Dim newDMs = getDataMapSheet()
            fpsDataMap.Sheets.Add(newDMs)
            fpsDataMap.ActiveSheet = newDMs
        End Try


        'Regional data 
        Try
            ' A failure here shows the details and then End stops the whole application, not just
            ' this form.
            SetRegionalData()
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Setting Up Regional Data"), MsgBoxStyle.Critical, "Error")
            End
        End Try

        Text = RM.GetString("Import Herd Data")

        With tabMain
            .TabPages(0).Text = RM.GetString("^^Import")
            .TabPages(1).Text = RM.GetString("Data Map")
            .TabPages(2).Text = RM.GetString("Group Match")
            .TabPages(3).Text = RM.GetString("Settings")
        End With

        lblSelectGroupImportFile.Text = RM.GetString("Select Group Import File")
        lblSelectDataMappingFile.Text = RM.GetString("Select Data Mapping File")
        btnBrowseImportFile.Text = RM.GetString("Browse")
        btnBrowseDataMapFile.Text = RM.GetString("Browse")

        btnImport.Text = RM.GetString("^^Import")
        btnCloseImport.Text = RM.GetString("Close")

        btnOpenDataMap.Text = RM.GetString("Open Data Map File")
        btnCloseDataMap.Text = RM.GetString("Close")
        btnSaveDataMap.Text = RM.GetString("Save Data Map File")
        btnCreateDataMap.Text = RM.GetString("Create Data Map File")
        btnDeleteDataMap.Text = RM.GetString("Delete Data Map File")

        btnCloseGroupMatch.Text = RM.GetString("Close")

        lblImportUnits.Text = RM.GetString("Import Units:")
        lblMilkProtein.Text = RM.GetString("Milk Protein Units:")
        lblDecimal.Text = RM.GetString("Decimal Symbol:")
        lblDataSeparator.Text = RM.GetString("Data Separator:")
        lblCalvingInt.Text = RM.GetString("Calving Interval:")

        btnDiscardSettings.Text = RM.GetString("Discard Changes")
        btnSaveSettings.Text = RM.GetString("Save Settings")

        fpsImport.Visible = True
        fpsDataMap.Visible = True
        fpsGroupMatch.Visible = True

        'Add base sheets to the sheet views
        Dim GMs = getGroupMatchSheet()
        fpsGroupMatch.Sheets.Add(GMs)
        fpsGroupMatch.ActiveSheet = GMs

        Dim IMs = getImportSheet()
        fpsImport.Sheets.Add(IMs)
        fpsImport.ActiveSheet = IMs
    End Sub

    ''' <summary>
    ''' Builds a multi-line report of source, failing method, message, description and stack trace.
    ''' It recurses on InnerException with the default description "None". An exception with one
    ''' inner exception therefore gives two such blocks, the second after a blank line, an "Inner
    ''' Exception" header and another blank line.
    ''' </summary>
    Public Function ErrMsg(ByVal ex As Exception, Optional ByVal Description As String = "None") As String
        Dim retVal As String = ""

        retVal = "Exception Site:  " & ex.Source & "." & ex.TargetSite.Name & vbNewLine _
            & "Message:  " & ex.Message & vbNewLine _
            & "Additional Description:  " & Description & vbNewLine _
            & "Stack Trace:  " & ex.StackTrace

        If ex.InnerException IsNot Nothing Then
            retVal &= vbNewLine & vbNewLine _
                & "Inner Exception" & vbNewLine & vbNewLine _
                & ErrMsg(ex.InnerException)
        End If

        Return retVal
    End Function

    Private Sub FrmCSVImport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Clearing both paths and text boxes means a reopened form starts with no import file and
        ' takes its map path from Load.
        importFilePath = ""
        txtImportFile.Text = ""
        dataMapPath = ""
        txtDataMappingFile.Text = ""
    End Sub

    Private Sub FrmCSVImport_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Each resize call has its own empty Catch, so a failure in one spread still lets the
        ' other two resize, and no error reaches the user.
        Try
            ResizeFpsImport()
        Catch

        End Try

        Try
            ResizeFpsDataMap()
        Catch

        End Try

        Try
            ResizeFpsGroupMatch()
        Catch

        End Try
    End Sub

    Private Sub TabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        ' Repeats the same isolated resize pass when a different tab is shown.
        Try
            ResizeFpsImport()
        Catch

        End Try

        Try
            ResizeFpsDataMap()
        Catch

        End Try

        Try
            ResizeFpsGroupMatch()
        Catch

        End Try
    End Sub


#Region "Select Data Map Group"
    ' Member Name:      BtnBrowseDataMapFile_Click
    ' Inputs:           sender  - sender object.
    '                   e       - event sent.
    ' Outputs:          none
    ' Description:      Asks for the user to find the data map file.
    Private Sub BtnBrowseDataMapFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseDataMapFile.Click

        Try
            ' Uses the folder part of the last map path. For example, "C:\Maps\herd.map" gives
            ' LastIndexOf 7 and the folder "C:\Maps". A path with no backslash gives -1, Substring
            ' throws, and the Catch falls back to the default map folder.
            ofdDataMapFile.InitialDirectory = My.Settings.CSVImportLastDataMappingFileLocation.Substring(0, My.Settings.CSVImportLastDataMappingFileLocation.LastIndexOf("\"))
        Catch ex As Exception
            ofdDataMapFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\JALNENEX\JALNENEX.Cattle.Pro\Data Map Files"
        End Try
        ' Clearing FileName keeps the dialog from preselecting the previous file.
        ofdDataMapFile.FileName = ""

        If ofdDataMapFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDataMappingFile.Text = ofdDataMapFile.FileName
            dataMapPath = ofdDataMapFile.FileName
            Try
                LoadDataMapFile()
                ' The path is saved only after LoadDataMapFile succeeds, so an unreadable file is
                ' never remembered as the last map.
                My.Settings.CSVImportLastDataMappingFileLocation = txtDataMappingFile.Text
                My.Settings.Save()
            Catch ex As Exception
                ' On an unreadable map, the path is cleared and the import and data-map spreads
                ' get blank sheets. Exit Sub then skips the import fill below.
                fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
                MessageBox.Show(RM.GetString("Data map file cannot be read."))
                txtDataMappingFile.Text = ""
                dataMapPath = ""
                fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                Dim newIms = getImportSheet()
                fpsImport.Sheets.Add(newIms)
                fpsImport.ActiveSheet = newIms
                Dim newDMs = getDataMapSheet()
                fpsDataMap.Sheets.Add(newDMs)
                fpsDataMap.ActiveSheet = newDMs
                Exit Sub
            End Try


            ' Import data is filled only when an import file is already chosen. If the map does
            ' not fit, the user can either go to the Data Map tab and start a new map, or drop the
            ' import file and reload the chosen map.
            If IO.File.Exists(importFilePath) = True Then
                Try
                    FillInImportData()
                Catch ex As Exception
                    fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
                    If DialogResult.Yes = MessageBox.Show(RM.GetString("This data map file is not compatible with the import file. Would you like to create a new data map file?"), "", MessageBoxButtons.YesNo) Then
                        tabMain.SelectedTab = tpDataMap
                        btnCreateDataMap.PerformClick()
                    Else
                        txtImportFile.Text = ""
                        importFilePath = ""
                        LoadDataMapFile()
                    End If
                End Try
            End If
            Try
                ' Runs whether or not an import file exists; a failure only replaces the import
                ' sheet with a blank one.
                PopulateImportfps()

            Catch ex As Exception
                fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                Dim newIms = getImportSheet()
                fpsImport.Sheets.Add(newIms)
                fpsImport.ActiveSheet = newIms
            End Try

            Try
                ' The group-match grid must be populated before its matches are moved into the
                ' import grid. A failure in either step replaces only the group-match sheet.
                PopulateGroupMatchfps()
                MoveGroupMatchesToFpsImport()
            Catch ex As Exception
                fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
                Dim newGMs = getGroupMatchSheet()
                fpsGroupMatch.Sheets.Add(newGMs)
                fpsGroupMatch.ActiveSheet = newGMs
            End Try
        End If
    End Sub
#End Region

#Region "Select Import File Section"
    ' Member Name:      BtnBrowseImportFile_Click
    ' Inputs:           sender  - sender object.
    '                   e       - event sent
    ' Outputs:          none
    ' Description:      Asks for the user to find the file location for the group import.
    Private Sub BtnBrowseImportFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseImportFile.Click
        ' Opens in the last import folder when one is stored, else in My Documents.
        If Not String.IsNullOrEmpty(My.Settings.CSVImportTextFileLastFolder) Then
            ofdImportFile.InitialDirectory = My.Settings.CSVImportTextFileLastFolder
        Else
            ofdImportFile.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If

        ofdImportFile.FileName = ""
        If ofdImportFile.ShowDialog = DialogResult.OK Then
            txtImportFile.Text = ofdImportFile.FileName
            importFilePath = ofdImportFile.FileName
            ' With no existing map file, only the path is stored here. A later map-file browse
            ' fills the data, because its handler checks importFilePath.
            If IO.File.Exists(dataMapPath) = True Then
                Try
                    FillInImportData()

                    ' Turning a False result into an exception sends non-unique key fields through
                    ' the same recovery path as a failed fill.
                    If CheckKeyFields() = False Then Throw New Exception("Key fields not unique for this import file")
                Catch ex As Exception
                    ' Unlike the map-browse handler, a blank data-map sheet is added before the
                    ' prompt. If the user declines, the map path is cleared and the import and
                    ' group-match spreads also get blank sheets. Exit Sub then skips population in
                    ' both branches.
                    fpsDataMap.Sheets.Remove(fpsDataMap.ActiveSheet)
                    Dim newDMs = getDataMapSheet()
                    fpsDataMap.Sheets.Add(newDMs)
                    fpsDataMap.ActiveSheet = newDMs
                    If DialogResult.Yes = MessageBox.Show(RM.GetString("This data map file is not compatible with the import file. Would you like to create a new data map file?"), "", MessageBoxButtons.YesNo) Then
                        tabMain.SelectedTab = tpDataMap
                        btnCreateDataMap.PerformClick()
                    Else
                        txtDataMappingFile.Text = ""
                        dataMapPath = ""
                        fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                        Dim newIms = getImportSheet()
                        fpsImport.Sheets.Add(newIms)
                        fpsImport.ActiveSheet = newIms
                        fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
                        Dim newGMs = getGroupMatchSheet()
                        fpsGroupMatch.Sheets.Add(newGMs)
                        fpsGroupMatch.ActiveSheet = newGMs
                    End If
                    Exit Sub
                End Try


                Try
                    ' Population runs only after a successful fill and key check. The import sheet
                    ' is filled before the group matches that are moved into it, and each spread
                    ' falls back to a blank sheet on its own.
                    PopulateImportfps()
                Catch ex As Exception
                    fpsImport.Sheets.Remove(fpsImport.ActiveSheet)
                    Dim newIms = getImportSheet()
                    fpsImport.Sheets.Add(newIms)
                    fpsImport.ActiveSheet = newIms
                End Try

                Try
                    PopulateGroupMatchfps()
                    MoveGroupMatchesToFpsImport()
                Catch ex As Exception
                    fpsGroupMatch.Sheets.Remove(fpsGroupMatch.ActiveSheet)
                    Dim newGMs = getGroupMatchSheet()
                    fpsGroupMatch.Sheets.Add(newGMs)
                    fpsGroupMatch.ActiveSheet = newGMs
                End Try
            End If
        End If
    End Sub
#End Region

End Class

Imports FarPoint.Win.Spread.CellType

Partial Public Class frmImportFeedAnalyses
    Inherits System.Windows.Forms.Form

#Region "Creating/Updating Feedbank Library Section"

    Private FeedIDs As List(Of String)

    Public Sub SetUp_FeedData_Excess_Rows()
        'Declarations
        Dim NumRows As Integer

        '****Make sure that there are enough rows in the row header to fill in the screen, even if some are blank****
        NumRows = AppearanceFunctions.NumRowsToFit(fpFeedData)

        Dim NumUsed As Integer
        If fpFeedData.ActiveSheet.Rows.Count > 0 Then
            'Count how many rows are used by data on the screen
            NumUsed = 0
            For I = 0 To fpFeedData.ActiveSheet.Rows.Count - 1
                ' Counting stops at the row tagged "Last Row", and that row is included. If no row
                ' carries the tag, every existing row counts as used.
                If Trim(fpFeedData.ActiveSheet.Rows(I).Tag) <> "Last Row" Then
                    NumUsed = NumUsed + 1
                Else
                    NumUsed = NumUsed + 1
                    Exit For
                End If
            Next I

            ' The sheet is only padded, never trimmed, when data already fills the screen.
            ' Example: 30 rows with "Last Row" at index 4 and NumRows 20 gives NumUsed 5. The
            ' sheet is cut to 20 rows and rows 5 to 19 are blanked.
            If NumUsed < NumRows Then
                fpFeedData.ActiveSheet.Rows.Count = NumRows

                For I = NumUsed To NumRows - 1
                    SetUp_Blank_FeedData_Row(I)
                Next I

                fpFeedData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                fpFeedData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            fpFeedData.ActiveSheet.Rows.Count = NumRows

            For I = 0 To NumRows - 1
                SetUp_Blank_FeedData_Row(I)
            Next I

            fpFeedData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If

    End Sub

    ''' <summary>
    ''' Row may be past the end of the sheet. The sheet is grown to Row + 1 so the cells below
    ''' exist.
    ''' </summary>
    Public Sub SetUp_Blank_FeedData_Row(ByVal Row As Integer)
        'Declarations
        Dim TextCell As New TextCellType
        Dim mySheet As FarPoint.Win.Spread.SheetView = fpFeedData.ActiveSheet

        '****Make sure that there are enough rows to be able to set the rows****
        If mySheet.Rows.Count - 1 < Row Then
            mySheet.Rows.Count = Row + 1
        End If

        '****Set the row header****
        mySheet.Rows(Row).Label = " "

        '****Blank out data of rows above spaces****
        For Col = 0 To mySheet.Columns.Count - 1
            ' A single space is used, and each cell is locked, so filler rows show nothing and
            ' cannot be typed into.
            mySheet.Cells(Row, Col).Text = " "
            mySheet.Cells(Row, Col).Locked = True
        Next Col

        'Cleanup
        mySheet = Nothing
    End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons. It runs for the button being unchecked as well
    ''' as the one being checked, so it must give the same result whichever call comes last.
    ''' </summary>
    Private Sub radTransfer_Rename_Copy_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radTransfer.CheckedChanged, radRenameTransfer.CheckedChanged, radCopyTransfer.CheckedChanged
        'Declarations
        Dim LabIndex As Integer
        Dim LabIdentifier As String
        Dim FeedIndex As Integer
        Dim FeedID As String

        If (radTransfer.Checked = True) Then
            txtNewName.Clear()
            txtNewName.Enabled = False

            Exit Sub
        End If

        'Get index of Lab Analysis selected for transfer
        LabIndex = lstFarmFeeds.SelectedIndex
        ' FeedIDs must stay in the same order as the items in lstFarmFeeds. With no selection
        ' (-1), FeedID stays blank and renaming is turned off.
        If LabIndex >= 0 Then
            'Set FeedID of the Lab Feed selected for transfer
            FeedID = FeedIDs(LabIndex)
        Else
            FeedID = ""
        End If

        ' This needs a loaded FdAnalyses and a selected cboLabFeed item. The combo box items must
        ' be in the same order as FdAnalyses.Analyses.
        If FeedID <> "" Then
            'Get index of Feedbank Feed selected for renaming
            FeedIndex = cboLabFeed.SelectedIndex
            'Get Identifier of selected Feedbank Feed
            LabIdentifier = FdAnalyses.Analyses(FeedIndex).Identifier

            ' Only the exact setting "Analysis" uses the lab identifier. Any other value falls
            ' back to the feed name.
            If My.Settings.Feed_Analysis_Rename_Default = "Analysis" Then
                'If Default for renaming feeds is set to the Lab's Feed ID, set new name to Feed ID
                txtNewName.Text = LabIdentifier
            Else
                'Else set new name to Feedbank Feed Name
                txtNewName.Text = GetFeedName(FeedID)
            End If
            txtNewName.Enabled = True
        Else
            txtNewName.Clear()
            txtNewName.Enabled = False
        End If
    End Sub

    Private Sub btnLoadAnalysisFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadAnalysisFile.Click  'Load XML file button
        'Declarations
        Dim XMLFile As String = ""
        Dim JALNENEXFormatXMLFile As Boolean
        Dim TempFdAnalyses As New FeedAnalyses

        'Reset the feed analysis path to the default or set up path if it is blank
        If My.Settings.Feed_Analyses_Last_Path = "" Or Not IO.Directory.Exists(My.Settings.Feed_Analyses_Last_Path) Then
            My.Settings.Feed_Analyses_Last_Path = Feed_Analyses_Folder_Path
            My.Settings.Save()
        End If

        With OpenFileDialog
            .Title = RM.GetString("Import Feed Analyses")
            .InitialDirectory = My.Settings.Feed_Analyses_Last_Path
            .Filter = RM.GetString("Standard Lab Analysis File") & " (*.xml)|*.xml|" & RM.GetString("All Files") & " (*.*)|*.*"
            .FileName = ""
            .FilterIndex = 0
            'If the user does not click Cancel then save the filter index and file name 
            If .ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                'Set the path to this folder for the next time the Create and Update Feed Library utility is used
                XMLFile = .FileName
                My.Settings.Feed_Analyses_Last_Path = System.IO.Path.GetDirectoryName(.FileName)
                My.Settings.Feed_Analysis_Default_File_Type = .FilterIndex
                My.Settings.Save()
            Else
                Exit Sub
            End If
        End With

        Dim TextToCheck As String
        Dim StringIndex As Integer
        ' The file is read before the Try below. A read failure therefore gets its own
        ' message, not the corrupted-file one.
        Try
            TextToCheck = IO.File.ReadAllText(XMLFile)
        Catch ex As Exception
            MsgBox(RM.GetString("ErrorLoadingFile") & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Information, RM.GetString("Error Loading Analyses File"))
            Exit Sub
        End Try
        ' The format is chosen by finding this text anywhere in the file, not in a particular
        ' element.
        StringIndex = TextToCheck.IndexOf("JALNENEX_Cattle_Feeds")
        JALNENEXFormatXMLFile = False
        If StringIndex >= 0 Then
            JALNENEXFormatXMLFile = True
        End If

        'Set the form's analyses object to the new one loaded from the XML file
        Try
            If JALNENEXFormatXMLFile Then
                ' Loading goes into a temporary object first, so a failed or empty import leaves
                ' the analyses already on the form untouched.
                TempFdAnalyses = ImportFeedData_JALNENEX_Format(XMLFile)
            Else
                TempFdAnalyses = ImportFeedData_Standard_Format(XMLFile)
            End If
        Catch ex As Exception
            MsgBox(RM.GetString("ErrorLoadingFile") & vbCrLf & vbCrLf & RM.GetString("XML File Corrupted") & vbCrLf & RM.GetString("Contact Lab or JALNENEX"), MsgBoxStyle.Information, RM.GetString("Error Loading Analyses File"))
            Exit Sub
        End Try

        ' A file that parses but holds no analyses is reported the same way as a parse error.
        If TempFdAnalyses.Analyses.Count = 0 Then
            MsgBox(RM.GetString("ErrorLoadingFile") & vbCrLf & vbCrLf & RM.GetString("XML File Corrupted") & vbCrLf & RM.GetString("Contact Lab or JALNENEX"), MsgBoxStyle.Information, RM.GetString("Error Loading Analyses File"))
            Exit Sub
        End If

        FdAnalyses = New FeedAnalyses
        FdAnalyses = TempFdAnalyses

        If FdAnalyses.Analyses.Count = 0 Then
            Me.Close()
        End If

        'Set lab info for Farm Feed to be updated in feedbank
        LabName = FdAnalyses.LabName
        AcctNum = FdAnalyses.AcctNum

        'Set up form as needed
        SetUp()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Feedbanks As List(Of String)

    Public Sub SetUp_Feedbank_Feeds()
        'First set flag of setting up the Search in FeedType combo box so its SelectedIndexChanged
        'event does not go through and pull down the list of Feedbank feeds before it is time
        SettingUp_FeedbankFeeds = True

        fpFeedbankFeeds.InterfaceRenderer = ei
        Reset_Feedbank_Feeds_Spread()

        'Clear search for box
        txtSearchFor.Text = ""

        'Set up Search In FeedType combo box
        With cboFeedType_FeedbankFeeds.Items
            .Clear()
            .Add(RM.GetString("ALL"))
            .Add(RM.GetString("Non-Mix"))
            .Add(RM.GetString("Additive"))
            .Add(RM.GetString("Amino Acid"))
            .Add(RM.GetString("Animal Protein"))
            .Add(RM.GetString("Commercial Fat"))
            .Add(RM.GetString("Commercial Min/Vit"))
            .Add(RM.GetString("Commercial Protein"))
            .Add(RM.GetString("Energy"))
            .Add(RM.GetString("Fat"))
            .Add(RM.GetString("Grain Type Forage"))
            .Add(RM.GetString("Hay Crop Forage"))
            .Add(RM.GetString("Min/Vit"))
            .Add(RM.GetString("Plant Protein"))
            .Add(RM.GetString("Calf Liquid Feed"))
            .Add(RM.GetString("Tropical Energy"))
            .Add(RM.GetString("Tropical Grain Forage"))
            .Add(RM.GetString("Tropical Hay Crop Forage"))
            .Add(RM.GetString("Tropical Protein"))
            .Add(RM.GetString("Mix"))
            ' Index 0 is "ALL", so the first query shows every feed type.
            cboFeedType_FeedbankFeeds.SelectedIndex = 0
        End With
        ' These assignments only raise CheckedChanged when the value differs. The flag keeps them
        ' from writing the same settings back.
        chkFBs_Feedbank.Checked = My.Settings.Feeds_FBs_Show_Feedbank
        chkFBs_FeedType.Checked = My.Settings.Feeds_FBs_Show_FeedType
        chkFBs_SourceID.Checked = My.Settings.Feeds_FBs_Show_SourceID
        chkFBs_Mill_ID.Checked = My.Settings.Feeds_FBs_Show_Mill_ID

        'Set up query into Feedbank database for all Feedbanks for new updates to be applied to
        Feedbanks = Get_Feedbanks_List()

        'Translate form
        lblSearchIn.Text = RM.GetString("Search In")
        lblSearchFor2.Text = RM.GetString("Search For")
        lblFeedType_Search.Text = RM.GetString("Feed Type")

        lblFBs_Feedbank.Text = RM.GetString("Feedbank")
        lblFBs_FeedType.Text = RM.GetString("Feed Type")
        lblFBs_SourceID.Text = RM.GetString("Source ID")
        lblFBs_Mill_ID.Text = RM.GetString("Mill ID")

        prgAvailableFeeds.Visible = False

        lblFeedType_Search.ForeColor = Color.Black
        lblSearchFor.ForeColor = Color.Black

        ' The single query for the whole setup runs here, after every filter control has its
        ' starting value.
        Get_Feedbank_Feeds()

        'Now that we are done filling Feedbank Feeds spreadsheet, set the flag back to false
        SettingUp_FeedbankFeeds = False
    End Sub

    Private Sub cboSearchIn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearchIn.SelectedIndexChanged
        If SettingUp_FeedbankFeeds = False Then
            Get_Feedbank_Feeds()
        End If
    End Sub

    Private Sub cboFeedType_FeedbankFeeds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFeedType_FeedbankFeeds.SelectedIndexChanged
        If SettingUp_FeedbankFeeds = False Then
            Get_Feedbank_Feeds()
        End If
    End Sub

    Private Sub txtSearchFor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearchFor.KeyDown
        ' The search runs only on Enter, not on each keystroke.
        If e.KeyCode = Keys.Enter Then
            If SettingUp_FeedbankFeeds = False Then
                Get_Feedbank_Feeds()
            End If
        End If
    End Sub

    Private Sub chkFBs_Feedbank_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFBs_Feedbank.CheckedChanged
        If SettingUp_FeedbankFeeds = False Then
            ' The choice is saved at once so it carries over to the next session. Only the layout
            ' is redone; the feeds are not queried again.
            My.Settings.Feeds_FBs_Show_Feedbank = chkFBs_Feedbank.Checked
            My.Settings.Save()

            Format_Feedbank_Feeds()
        End If
    End Sub

    Private Sub chkFBs_FeedType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFBs_FeedType.CheckedChanged
        If SettingUp_FeedbankFeeds = False Then
            My.Settings.Feeds_FBs_Show_FeedType = chkFBs_FeedType.Checked
            My.Settings.Save()

            Format_Feedbank_Feeds()
        End If
    End Sub

    Private Sub chkFBs_SourceID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFBs_SourceID.CheckedChanged
        If SettingUp_FeedbankFeeds = False Then
            My.Settings.Feeds_FBs_Show_SourceID = chkFBs_SourceID.Checked
            My.Settings.Save()

            Format_Feedbank_Feeds()
        End If
    End Sub

    Private Sub chkFBs_Mill_ID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFBs_Mill_ID.CheckedChanged
        If SettingUp_FeedbankFeeds = False Then
            My.Settings.Feeds_FBs_Show_Mill_ID = chkFBs_Mill_ID.Checked
            My.Settings.Save()

            Format_Feedbank_Feeds()
        End If
    End Sub

    Public Sub Reset_Feedbank_Feeds_Spread()
        'Declarations
        Dim GenCell As New FarPoint.Win.Spread.CellType.GeneralCellType

        GenCell.WordWrap = False

        '****Clear and reset the spreadsheet****
        fpFeedbankFeeds.Reset()
        fpFeedbankFeeds.Sheets(0).RowHeader.Visible = False
        fpFeedbankFeeds.Sheets(0).ColumnHeader.Visible = False
        fpFeedbankFeeds.Sheets(0).ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        fpFeedbankFeeds.Sheets(0).GrayAreaBackColor = Color.White

        With fpFeedbankFeeds
            .Font = My.Settings.ProgramFont
            .EditModeReplace = True
            .EditModePermanent = True
        End With

        'Reset the Spread preferences.
        With fpFeedbankFeeds.Sheets(0)
            .RowHeader.Visible = False
            .ColumnHeader.Visible = True
            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke
            .AlternatingRows.Item(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows.Item(1).BackColor = My.Settings.EvenRowColor
            .ColumnHeader.DefaultStyle.Renderer = ecr
            .GrayAreaBackColor = Color.White
            .Rows.Count = 0
            ' The layout is eight columns. Column 0 has no header text, column 4 is hidden with a
            ' blank label, and column 7 holds the hidden, untranslated "Feed ID".
            .Columns.Count = 8
            .ColumnHeader.Columns(1).Label = RM.GetString("Feed Name")
            .ColumnHeader.Columns(2).Label = RM.GetString("Feedbank")
            .ColumnHeader.Columns(3).Label = RM.GetString("Feed Type")
            .ColumnHeader.Columns(4).Label = ""
            .ColumnHeader.Columns(5).Label = RM.GetString("Source ID")
            .ColumnHeader.Columns(6).Label = RM.GetString("Mill ID")
            .ColumnHeader.Columns(7).Label = "Feed ID"
            ' Column 7 is outside this loop, so it keeps its default cell type and sort settings.
            For Col As Integer = 0 To 6
                .Columns(Col).ShowSortIndicator = False
                .Columns(Col).AllowAutoSort = True
                .Columns(Col).CellType = GenCell
            Next
            .Columns(4).Visible = False
            .Columns(5).Visible = True
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            ' This must follow the loop above, which turned sorting on for column 0.
            .SetColumnAllowAutoSort(0, False)
            For I = 1 To 6
                .SetColumnAllowAutoSort(I, True)
            Next

        End With
        fpFeedbankFeeds.ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.Always
        fpFeedbankFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        fpFeedbankFeeds.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never
        For I = 1 To 6
            fpFeedbankFeeds.Sheets(0).SetColumnAllowAutoSort(I, True)
            fpFeedbankFeeds.Sheets(0).Columns(I).AllowAutoSort = True
        Next

    End Sub

#End Region 'Creating/Updating Feedbank Library Section

End Class

' Saves a mix's notes and builds the feedbank search panel of the mixes form. A note is checked
' for length and for quote characters, then written to the database through Farm.Edit_Feed, then
' to the text files, and finally copied into both Mix and snapMix. For the feedbank panel,
' SetUp_Feedbanks_List fills the search-in combo with three fixed scopes followed by the names
' from Get_Feedbanks_List. SetUp_Feedbank_Feeds rebuilds the spread through
' Reset_Feedbank_Feeds_Spread, fills the feed type filter and loads the feeds, keeping
' SettingUp_FeedbankFeeds True until loading ends.
#Region "    Imports Statements"

Imports dotCattle_to_Feedsheets
Imports JALNENEX.Cattle_Class_Library

#End Region

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "    Module Level Variables"

#End Region

#Region "    Controls"

#End Region

#Region "    Notes Panel"
    ''' <summary>
    ''' Reads the mix identity before any check, then validates, updates the database, the text
    ''' files and the in-memory copies, in that order, and only then disables the buttons.
    ''' </summary>
    Private Sub btnNotes_Save_Click(sender As System.Object, e As System.EventArgs) Handles btnNotes_Save.Click
        Dim strMixName As String = Mix.Name
        Dim strSource As String = Mix.Source
        Dim strSourceID As String = Mix.SourceID
        Dim strMillID As String = Mix.Mill_ID
        Dim strNotes As String = txtNotes.Text
        Dim strError As String = ""
        ' With 70,000 characters, the first 65,535 are highlighted to show how much fits, and the
        ' other 4,465 stay unselected; DoEvents lets the selection paint before the modal message
        ' box blocks the form.
        If strNotes.Length > 65535 Then
            txtNotes.Select(0, 65535)
            System.Windows.Forms.Application.DoEvents()

            strError = RM.GetString("Mix Notes cannot exceed 65,535 characters.") & "  " &
                       RM.GetString("Please edit your note and try again.")
            MsgBox(strError, MsgBoxStyle.Information, RM.GetString("Note Too Long"))
            txtNotes.Focus()
            Exit Sub
        End If

        ' Double quote (34) and single quote (39) are rejected; each character is compared against
        ' these one-character strings.
        Dim cantHaveVals As New List(Of String)
        cantHaveVals.Add(Chr(34))
        cantHaveVals.Add(Chr(39))
        ' An empty note skips the scan and is saved as empty text; the first forbidden character
        ' found stops the save, and the message lists both characters.
        If strNotes.Count > 0 Then
            For i = 0 To strNotes.Count - 1
                If cantHaveVals.Contains(strNotes.ElementAt(i)) Then
                    strError = RM.GetString("Notes cannot contain any of the following characters:") & vbNewLine & vbNewLine & vbTab
                    For j = 0 To cantHaveVals.Count - 1
                        strError &= cantHaveVals(j) & " "
                    Next
                    strError &= vbNewLine & vbNewLine & RM.GetString("Please edit your note and try again.")
                    MsgBox(strError, MsgBoxStyle.Information, RM.GetString("Invalid Notes Text"))
                    txtNotes.Focus()
                    Exit Sub
                End If
            Next
        End If

        ' If the database edit fails, the exception is rethrown with only its message, so the text
        ' files, Mix and snapMix keep their old notes.
        Try
            'Handles updating the db, not the text file
            Farm.Edit_Feed(Mix.ID, "Notes", strNotes, True, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        'Update each of the notes in the text files.

        FarmDB_Set_Feed_Notes(strMixName, strSource, strSourceID, strMillID, strNotes)
        ' Both copies get the same saved text.
        Mix.Notes = strNotes
        snapMix.Notes = strNotes

        btnNotes_Save.Enabled = False
        btnNotes_Cancel.Enabled = False
    End Sub
    ''' <summary>
    ''' Calls SetUp_Note and disables both note buttons again.
    ''' </summary>
    Private Sub btnNotes_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles btnNotes_Cancel.Click
        Call SetUp_Note()

        btnNotes_Save.Enabled = False
        btnNotes_Cancel.Enabled = False
    End Sub

#End Region

#Region "    Feedbanks Search Panel"
    ''' <summary>
    ''' Rebuilds every item, so keeping the selection keeps the same position, which may now hold a
    ''' different feedbank if the list changed.
    ''' </summary>
    Public Sub SetUp_Feedbanks_List(Optional ByVal Reset_Selection As Boolean = True)

        Dim Feedbank_index As Integer = -1
        If (Reset_Selection) Then
            Feedbank_index = 0
        Else
            ' Stays -1 when the combo had no items, which the catch below turns into 0.
            If (cboSearchIn.Items.Count > 0) Then Feedbank_index = cboSearchIn.SelectedIndex
        End If

        With cboSearchIn.Items
            .Clear()
            .Add(RM.GetString("Farm"))
            .Add(RM.GetString("Farm & Active Feedbanks"))
            .Add(RM.GetString("Active Feedbanks"))

            Dim list As New List(Of String)
            list = Get_Feedbanks_List()

            If (list.Count > 0) Then
                For i = 0 To list.Count - 1
                    .Add(list(i))
                Next
            End If
        End With

        ' An index past the new item count, such as 5 when only 4 items remain, makes the
        ' assignment throw; the fallback then selects "Farm" after the flag has already been
        ' cleared.
        Try
            SettingUp_FeedbankFeeds = True
            cboSearchIn.SelectedIndex = Feedbank_index
            SettingUp_FeedbankFeeds = False
        Catch ex As Exception
            SettingUp_FeedbankFeeds = False
            cboSearchIn.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Sets the flag first and clears it only after Get_Feedbank_Feeds, so the whole reset and load
    ''' happens with it True.
    ''' </summary>
    Public Sub SetUp_Feedbank_Feeds()
        SettingUp_FeedbankFeeds = True
        fpFeedbankFeeds.InterfaceRenderer = ei

        ' TwoState False makes these button cells plain push buttons; their texts are the symbols
        ' shown in the grid.
        btnSelectFeed.TwoState = False
        btnSelectFeed.Text = "<"
        blankBtn.TwoState = False
        blankBtn.Text = " "
        deleteBtn.TwoState = False
        deleteBtn.Text = "X"
        infoBtn.TwoState = False
        infoBtn.Text = "?"

        Reset_Feedbank_Feeds_Spread()

        'FINISHED DUMMY CELLTYPE SETUPS

        txtSearchFor.Text = ""
        With cboFeedType_FeedbankFeeds.Items
            .Clear()


            ' Entries are localized in this fixed order, and index 0 ("ALL") is selected below.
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
        End With
        cboFeedType_FeedbankFeeds.SelectedIndex = 0
        ' Feedbanks is refreshed before Get_Feedbank_Feeds loads the grid.
        Feedbanks = Get_Feedbanks_List()
        lblSearchFor.Text = RM.GetString("Search For")
        lblFeedType_Search.Text = RM.GetString("Feed Type")
        prgAvailableFeeds.Visible = False
        lblFeedType_Search.ForeColor = Color.Black
        lblSearchFor.ForeColor = Color.Black

        Call Get_Feedbank_Feeds()

        SettingUp_FeedbankFeeds = False

    End Sub

    ''' <summary>
    ''' Clears the spread completely, then applies fonts, colours and the eight-column layout.
    ''' </summary>
    Public Sub Reset_Feedbank_Feeds_Spread()

        'Add the defined objects here

        Dim txtCellType As New FarPoint.Win.Spread.CellType.GeneralCellType
        txtCellType.WordWrap = False


        ' Reset drops all earlier settings, so every style below must be reapplied each time.
        Me.fpFeedbankFeeds.Reset()
        Me.fpFeedbankFeeds.Sheets(0).RowHeader.Visible = False
        Me.fpFeedbankFeeds.Sheets(0).ColumnHeader.Visible = False
        Me.fpFeedbankFeeds.Sheets(0).ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeedbankFeeds.Sheets(0).GrayAreaBackColor = Color.White

        With Me.fpFeedbankFeeds
            .Font = My.Settings.ProgramFont
            .EditModeReplace = True
            .EditModePermanent = True

        End With

        With Me.fpFeedbankFeeds.Sheets(0)
            .RowHeader.Visible = False
            ' This overrides the hidden column header set just above, so headers end up visible.
            .ColumnHeader.Visible = True

            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .ColumnHeader.DefaultStyle.Renderer = ecr


            .GrayAreaBackColor = Color.White

            .Rows.Count = 0

            ' Column 0 has no label and cannot be sorted, columns 4 and 7 are hidden, and column 7
            ' holds the feed ID.
            .Columns.Count = 8


            .ColumnHeader.Columns(1).Label = RM.GetString("Feed Name")
            .ColumnHeader.Columns(2).Label = RM.GetString("Location")
            .ColumnHeader.Columns(3).Label = RM.GetString("Feed Type")
            .ColumnHeader.Columns(4).Label = ""
            .ColumnHeader.Columns(5).Label = RM.GetString("Source ID")
            .ColumnHeader.Columns(6).Label = RM.GetString("Mill ID")
            .ColumnHeader.Columns(7).Label = "Feed ID"

            ' Only columns 0 to 6 get the non-wrapping text cell type; column 7 keeps the default.
            For j = 0 To 6
                .Columns(j).ShowSortIndicator = False
                .Columns(j).AllowAutoSort = True
                .Columns(j).CellType = txtCellType
            Next

            .Columns(4).Visible = False
            .Columns(5).Visible = True
            .Columns(6).Visible = True
            .Columns(7).Visible = False
            ' Column 0 is excluded from sorting, while columns 1 to 6 sort on click.
            .SetColumnAllowAutoSort(0, False)
            For i = 1 To 6

                .SetColumnAllowAutoSort(i, True)
            Next
        End With
        Me.fpFeedbankFeeds.ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.Always

        'Revise Horizontal and Vertical Scroll Bars
        Me.fpFeedbankFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never

        'initial feed spread setup
        For i = 1 To 6
            Me.fpFeedbankFeeds.Sheets(0).SetColumnAllowAutoSort(i, True)

            Me.fpFeedbankFeeds.Sheets(0).Columns(i).AllowAutoSort = True
        Next
    End Sub
#End Region

End Class

' Prepares the feed matching form for use. Setup sets the font, spreadsheet cell types and form
' geometry, then builds ordered maps of farm and feedbank feed fields. It fills the two "Search
' In" combo boxes from those maps using saved settings and localizes labels and tooltips. Finally
' it builds the farm feed lists, loads the saved matching file and redraws the form. Each field
' map pairs a key with a display name, and its insertion order sets the combo order. User-visible
' text passes through RM.GetString, and PopulatingComboBox is True while combo selections are
' assigned.
Option Strict On
Option Explicit On
Option Infer On

Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Classes

Partial Public Class frmFeedMatching
    Inherits System.Windows.Forms.Form

    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTipFMT As System.Windows.Forms.ToolTip
    Friend WithEvents tlpFarmData As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSelectFarm As System.Windows.Forms.Button
    Friend WithEvents lblFarmFile As System.Windows.Forms.Label
    Friend WithEvents lblSearchForFarm As System.Windows.Forms.Label
    Friend WithEvents lblSearchInFarm As System.Windows.Forms.Label
    Friend WithEvents cboSearchInFarm As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearchForFarm As System.Windows.Forms.TextBox
    Friend WithEvents lblFeedBankHeader As System.Windows.Forms.Label
    Friend WithEvents lblFarmHeader As System.Windows.Forms.Label
    Friend WithEvents fpsFarmFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpsvFarmFeeds As FarPoint.Win.Spread.SheetView
    Friend WithEvents tlpFeedbankData As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSelectFeedbank As System.Windows.Forms.Button
    Friend WithEvents fpsFeedbankFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpsvFeedbankFeeds As FarPoint.Win.Spread.SheetView
    Friend WithEvents txtSearchForFeedbank As System.Windows.Forms.TextBox
    Friend WithEvents cboSearchInFeedbank As System.Windows.Forms.ComboBox
    Friend WithEvents lblSearchForFeedbank As System.Windows.Forms.Label
    Friend WithEvents lblSearchInFeedbank As System.Windows.Forms.Label
    Friend WithEvents lblFeedbankFile As System.Windows.Forms.Label
    Friend WithEvents lblMatchingFile As System.Windows.Forms.Label
    Friend WithEvents btnSelectMatchingFile As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialogFarmFeeds As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialogFeedbankFeeds As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnCreateMatchingFile As System.Windows.Forms.Button
    Friend WithEvents btnSaveMatchingFile As System.Windows.Forms.Button
    Friend WithEvents btnReconcileFarmFeeds As System.Windows.Forms.Button
    Friend WithEvents btnUpdateFarmFeeds As System.Windows.Forms.Button

#Region " Setup Routines"
    ''' <summary>
    ''' Runs the whole form setup in a fixed order. The field maps and lists must exist before the
    ''' combo boxes are filled. Farm feed lists are built before the saved matching file is loaded,
    ''' and the redraw and count updates come last. The cursor shows a wait state for the duration.
    ''' </summary>
    Private Sub Setup(Optional ResetSelectedFeeds As Boolean = True)
        'This is the form-level trigger to start the form update after selecting a farm, feedbank, and matching file, if exists.

        Me.Cursor = Cursors.WaitCursor

        Me.Font = My.Settings.ProgramFont
        LockedCellForegroundColor = Color.Black

        'Setup the form
        SetupCellTypeVariables()
        SetupFormSizeLocState()

        'Master farm fields
        MasterFarmFieldsODict = SetupMasterFarmFieldsODict()
        ' VB array bounds are upper indices, so Count - 1 sizes the array exactly; the five farm
        ' entries give indices 0 to 4.
        Dim MasterFarmFieldsArray(MasterFarmFieldsODict.Count - 1) As String
        ' OrderedDictionary copies values in insertion order, so MasterFarmFieldsList becomes
        ' {"Feed Name", "Source", "Source ID", "Mill ID", "Mix/Feed"}.
        MasterFarmFieldsODict.Values.CopyTo(MasterFarmFieldsArray, 0)
        MasterFarmFieldsList = MasterFarmFieldsArray.ToList

        'Master Feedbank fields
        MasterFeedbankFieldsODict = SetupMasterFeedbankFieldsODict()
        ' The feedbank map has four entries, so this array spans 0 to 3 and has no "Mix/Feed"
        ' entry.
        Dim MasterFeedbankFieldsArray(MasterFeedbankFieldsODict.Count - 1) As String
        MasterFeedbankFieldsODict.Values.CopyTo(MasterFeedbankFieldsArray, 0)
        ' This list, not the ordered dictionary, is what InitializeComboBoxValues passes for the
        ' feedbank combo, so it must be set before that call.
        MasterFeedbankFieldsList = MasterFeedbankFieldsArray.ToList

        'It is the user who owns the machine that is currently running this code, that we wish to work with
        DefaultFeedMatchingFilePathName = Feed_Matching_Files_Folder_Path & "\" & UserID &
                                           " " & RM.GetString("Feed Matches") & "." & FeedMatchesDBExtension

        'This sets the comboboxes on the form to the default new farm and field values
        'So when a farm is selected through the load method of this form, it will firstly select the first field
        'to search in and to search for, then the coding in that call to the save method below will 
        'set them to the last selected values.  First field is just there in case its the first entry.
        InitializeComboBoxValues()

        SetupFormText()

        'set global form variables
        CreateBothFarmFeedsListsFromFarm(Farm)

        'If we already have a selected plant matching file, then load it
        HandleSelectMatchingFile(My.Settings.frmFeedMatchingPathNameFeedMatches)

        ReDrawForm()

        UpdateFarmFeedCounts(True)

        UpdateFeedbankFeedCounts(True)

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Configures shared cell type objects. GeneralTextCT is single-line without wrapping,
    ''' WrapTextCT wraps across lines, ReadOnlyTextCT is single-line and not editable, and
    ''' GeneralCheckBoxCT has only checked and unchecked states.
    ''' </summary>
    Private Sub SetupCellTypeVariables()
        'Setup the various cell types
        CType(GeneralTextCT, EditBaseCellType).AllowEditorVerticalAlign = True
        ' The casts to EditBaseCellType reach the vertical alignment, word wrap and read-only
        ' settings on each text cell type.
        CType(GeneralTextCT, EditBaseCellType).WordWrap = False
        CType(WrapTextCT, EditBaseCellType).AllowEditorVerticalAlign = True
        CType(WrapTextCT, EditBaseCellType).WordWrap = True
        WrapTextCT.Multiline = True
        CType(WrapTextCT, EditBaseCellType).GetHorizontalAlignment(FarPoint.Win.Spread.CellHorizontalAlignment.Left)
        CType(ReadOnlyTextCT, EditBaseCellType).AllowEditorVerticalAlign = True
        CType(ReadOnlyTextCT, EditBaseCellType).WordWrap = False
        ReadOnlyTextCT.Multiline = False
        CType(ReadOnlyTextCT, EditBaseCellType).GetHorizontalAlignment(FarPoint.Win.Spread.CellHorizontalAlignment.Left)
        CType(ReadOnlyTextCT, EditBaseCellType).ReadOnly = True
        GeneralCheckBoxCT.ThreeState = False
    End Sub

    ''' <summary>
    ''' Sets the window title, headers, button captions and tooltips from resource strings keyed by
    ''' their English text.
    ''' </summary>
    Private Sub SetupFormText()

        Me.Text = RM.GetString("Feed Matching Tool")

        lblFarmHeader.Text = RM.GetString("Farm Data")
        lblFeedBankHeader.Text = RM.GetString("Feedbank Data")

        btnSelectFarm.Text = RM.GetString("Select Farm")
        ToolTipFMT.SetToolTip(btnSelectFarm, RM.GetString("Select the Farm File for matching Feeds"))
        ' The farm file label is set only when a farm is loaded; otherwise it keeps its existing
        ' text.
        If Not IsNothing(Farm) Then
            lblFarmFile.Text = Farm.Name
        End If
        ToolTipFMT.SetToolTip(lblFarmFile, RM.GetString("Current Farm File"))
        lblSearchInFarm.Text = RM.GetString("Search In")
        ToolTipFMT.SetToolTip(lblSearchInFarm, RM.GetString("Select column to search in"))
        cboSearchInFarm.Text = RM.GetString("Search In")
        ToolTipFMT.SetToolTip(cboSearchInFarm, RM.GetString("Select column to search in"))
        lblSearchForFarm.Text = RM.GetString("Search For")
        ToolTipFMT.SetToolTip(lblSearchForFarm, RM.GetString("Enter text to search for"))
        txtSearchForFarm.Text = RM.GetString("")
        ToolTipFMT.SetToolTip(txtSearchForFarm, RM.GetString("Enter text to search for"))
        btnSelectMatchingFile.Text = RM.GetString("Select Matching File")
        ToolTipFMT.SetToolTip(btnSelectMatchingFile, RM.GetString("Select the Matching File for matching Feeds"))
        ' The matching and feedbank file labels receive only tooltips here; their text is not
        ' assigned in this method.
        ToolTipFMT.SetToolTip(lblMatchingFile, RM.GetString("Current Matching File"))
        btnSelectFeedbank.Text = RM.GetString("Select Feedbank")
        ToolTipFMT.SetToolTip(btnSelectFeedbank, RM.GetString("Select the Feedbank File for matching Feeds"))
        ToolTipFMT.SetToolTip(lblFeedbankFile, RM.GetString("Current Feedbank File"))
        lblSearchInFeedbank.Text = RM.GetString("Search In")
        ToolTipFMT.SetToolTip(lblSearchInFeedbank, RM.GetString("Select column to search in"))
        cboSearchInFeedbank.Text = RM.GetString("Search In")
        ToolTipFMT.SetToolTip(cboSearchInFeedbank, RM.GetString("Select column to search in"))
        lblSearchForFeedbank.Text = RM.GetString("Search For")
        ToolTipFMT.SetToolTip(lblSearchForFeedbank, RM.GetString("Enter text to search for"))
        txtSearchForFeedbank.Text = RM.GetString("")
        ToolTipFMT.SetToolTip(txtSearchForFeedbank, RM.GetString("Enter text to search for"))
        btnUpdateFarmFeeds.Text = RM.GetString("Update Farm Feed IDs")
        ToolTipFMT.SetToolTip(btnUpdateFarmFeeds, RM.GetString("Update the Farm Feeds with the Name, Source, Source ID, and Mill ID from the Matched Feedbank Feeds"))
        btnReconcileFarmFeeds.Text = RM.GetString("Reconcile Company Feedbanks")
        ToolTipFMT.SetToolTip(btnReconcileFarmFeeds, RM.GetString("Reconcile the Farm Feeds against your Company Feedbanks"))

    End Sub

    ''' <summary>
    ''' Returns the same display names, in the same order, as the values of
    ''' SetupMasterFarmFieldsODict.
    ''' </summary>
    Private Function SetupMasterFarmFieldsList() As List(Of String)
        Return New List(Of String) From {
            "Feed Name",
            "Source",
            "Source ID",
            "Mill ID",
            "Mix/Feed"}
    End Function

    ''' <summary>
    ''' Holds the same pairs as the ordered version. StringDictionary stores keys in lower case and
    ''' keeps no order, so "Source_ID" is looked up as "source_id".
    ''' </summary>
    Private Function SetupMasterFarmFieldsSDict() As Specialized.StringDictionary
        'The Master Farm Fields String dictionary
        Return New Specialized.StringDictionary() From {
            {"Name", "Feed Name"},
            {"Source", "Source"},
            {"Source_ID", "Source ID"},
            {"MillID", "Mill ID"},
            {"MixOrFeed", "Mix/Feed"}}

    End Function

    ''' <summary>
    ''' Keys are on the left and display names on the right. The order here sets the order of the
    ''' farm "Search In" combo and of MasterFarmFieldsList.
    ''' </summary>
    Private Function SetupMasterFarmFieldsODict() As Specialized.OrderedDictionary
        'The Master Farm Fields ordered dictionary
        Return New Specialized.OrderedDictionary() From {
            {"Name", "Feed Name"},
            {"Source", "Source"},
            {"Source_ID", "Source ID"},
            {"MillID", "Mill ID"},
            {"MixOrFeed", "Mix/Feed"}}
    End Function

    ''' <summary>
    ''' Holds the feedbank display names in the same order as the values of
    ''' SetupMasterFeedbankFieldsODict.
    ''' </summary>
    Private Function SetupMasterFeedbankFieldsList() As List(Of String)
        Return New List(Of String) From {
            "Feed Name",
            "Source",
            "Source ID",
            "Mill ID"}
    End Function

    ''' <summary>
    ''' Matches the farm map except for the "MixOrFeed" entry.
    ''' </summary>
    Private Function SetupMasterFeedbankFieldsODict() As Specialized.OrderedDictionary
        'The Master Feedbank Fields ordered dictionary
        Return New Specialized.OrderedDictionary() From {
            {"Name", "Feed Name"},
            {"Source", "Source"},
            {"Source_ID", "Source ID"},
            {"MillID", "Mill ID"}}
    End Function

    ''' <summary>
    ''' Fills both search combos and restores the last saved column choice for each. The farm combo
    ''' uses the dictionary overload and the feedbank combo uses the list overload.
    ''' </summary>
    Private Sub InitializeComboBoxValues()
        PopulatingComboBox = True
        PopulateCombo(cboSearchInFarm, MasterFarmFieldsODict, My.Settings.frmFeedMatchingSearchInFarmField)
        PopulateCombo(cboSearchInFeedbank, MasterFeedbankFieldsList, My.Settings.frmFeedMatchingSearchInFeedbankField)
        PopulatingComboBox = False
    End Sub

    ''' <summary>
    ''' Fills a combo with translated list items and selects the saved value, falling back to the
    ''' first item. Items must be non-empty because index 0 is the fallback.
    ''' </summary>
    Private Sub PopulateCombo(ByRef Combo As ComboBox, Items As List(Of String), InitialValue As String)
        Dim index As Integer
        Combo.Items.Clear()
        For Each item As String In Items
            Combo.Items.Add(RM.GetString(item))
        Next
        ' The flag is raised only around the selection change, after the items are added.
        PopulatingComboBox = True
        If IsNothing(InitialValue) OrElse
           InitialValue = "" Then
            Combo.SelectedIndex = 0
        Else
            ' FindString returns the first item that begins with the text, ignoring case, or -1 if
            ' none does. If translations keep these texts, a saved value of "Source" matches index
            ' 1 before "Source ID" at index 2, while "Source ID" matches only index 2.
            index = Combo.FindString(RM.GetString(InitialValue))
            If index >= 0 Then
                Combo.SelectedIndex = index
            Else
                ' An unknown saved value, such as a column name from another language, falls back
                ' to the first field.
                Combo.SelectedIndex = 0
            End If
        End If
        PopulatingComboBox = False
    End Sub

    ''' <summary>
    ''' Fills a combo from an ordered dictionary, using either its keys (for example "Source_ID") or
    ''' its values (for example "Source ID"). Items are translated unless TranslateItems is False.
    ''' </summary>
    Private Sub PopulateCombo(ByRef Combo As ComboBox, OrdDict As Specialized.OrderedDictionary,
                              Optional InitialValue As String = "",
                              Optional KeysOrValues As UseWhichDictCollectionForItems = UseWhichDictCollectionForItems.Values,
                              Optional TranslateItems As Boolean = True)
        Dim index As Integer
        Combo.Items.Clear()
        ' A missing or empty dictionary leaves the combo cleared with no selection and leaves the
        ' flag unchanged.
        If Not IsNothing(OrdDict) AndAlso OrdDict.Count > 0 Then
            Dim ComboItemsArray(OrdDict.Count - 1) As String
            ' Any exception while copying or adding items is caught, and selection then proceeds
            ' with whatever items were added before it.
            Try
                If KeysOrValues = UseWhichDictCollectionForItems.Keys Then
                    OrdDict.Keys.CopyTo(ComboItemsArray, 0)
                Else
                    OrdDict.Values.CopyTo(ComboItemsArray, 0)
                End If
                If TranslateItems Then
                    For Each item As String In ComboItemsArray
                        Combo.Items.Add(RM.GetString(item))
                    Next
                Else
                    For Each item As String In ComboItemsArray
                        Combo.Items.Add(item)
                    Next
                End If
            Catch ex As Exception
            End Try
            PopulatingComboBox = True
            If IsNothing(InitialValue) OrElse
               InitialValue = "" Then
                Combo.SelectedIndex = 0
            Else
                ' The saved value is translated before the search, so it must be stored in the
                ' same untranslated form as the dictionary entries for the match to succeed.
                index = Combo.FindString(RM.GetString(InitialValue))
                If index >= 0 Then
                    Combo.SelectedIndex = index
                Else
                    Combo.SelectedIndex = 0
                End If
            End If
            PopulatingComboBox = False
        End If
    End Sub

#End Region

End Class

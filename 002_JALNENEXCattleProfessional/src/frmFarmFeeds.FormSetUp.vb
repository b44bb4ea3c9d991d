' Builds and restores the farm feeds form's interface. The constructor runs SetUp after the
' designer controls exist. SetUp localises the toolbar, configures the spread cell types and
' restores the feed type filter, view mode, import panel width and hidden sheets from My.Settings.
' It then fills the combo lists and feed grids and finally calls Format_Screen. The SettingUp flag
' is shared state: it stays true throughout SetUp, so chkExpandedView_CheckedChanged ignores the
' check changes made there. SetUp_Copy_Delete_Calculate_Buttons rebuilds the Copy, Delete and
' CHO-B3 kd dropdowns from Farm.Feeds, filtered by the saved feed type.
Imports FarPoint.Win.Spread
Imports FarPoint.Win

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    ' ******** This form handles user management of his/her farm feeds.
    Private SettingUp As Boolean = True
    ''' <summary>
    ''' True only while SetUp_Feedbanks_Search_In assigns cboSearchIn.SelectedIndex, marking that
    ''' selection change as coming from code.
    ''' </summary>
    Private SettingUp_FeedbankFeeds As Boolean = False
    Private Initializing As Boolean = True
    Private rtMouseBtn As Boolean = False
    Private selFeedID As String = ""

    ''' <summary>
    ''' Button cell types shared by the spread cells; SetUp gives each its caption and colours and
    ''' makes each a plain push button rather than a toggle.
    ''' </summary>
    Private btnTransferFeed As New FarPoint.Win.Spread.CellType.ButtonCellType
    Private btnTransferExistingFeed As New FarPoint.Win.Spread.CellType.ButtonCellType
    Private btnBlank As New FarPoint.Win.Spread.CellType.ButtonCellType
    Private detailBtn As New FarPoint.Win.Spread.CellType.ButtonCellType
    Private delBtn As New FarPoint.Win.Spread.CellType.ButtonCellType
    Private editBtn As New FarPoint.Win.Spread.CellType.ButtonCellType
    Private noEditBtn As New FarPoint.Win.Spread.CellType.ButtonCellType
    Private currencyBtn As New FarPoint.Win.Spread.CellType.ButtonCellType
    Private printBtn As New FarPoint.Win.Spread.CellType.ButtonCellType
    Private Feedbanks As List(Of String)                          ' ** Holds names of feedbanks
    Private Editing_Feed As Boolean = False
    Private FeedIDs As List(Of String)
    ''' <summary>
    ''' Cell types whose only role is a stretched background picture; SetUp links each to one of the
    ''' Picture fields below, and EmptyImageCellType gets no picture.
    ''' </summary>
    Private EmptyImageCellType As New FarPoint.Win.Spread.CellType.GeneralCellType
    Private LockedImageCellType As New FarPoint.Win.Spread.CellType.GeneralCellType
    Private PadlockedCellType As New FarPoint.Win.Spread.CellType.GeneralCellType
    Private PwdProtectedCellType As New FarPoint.Win.Spread.CellType.GeneralCellType
    Private PwdProtected_w_PWD_CellType As New FarPoint.Win.Spread.CellType.GeneralCellType
    Private LockedImage As New FarPoint.Win.Picture(My.Resources.NoAccess)
    Private PadlockedImage As New Picture(My.Resources.Padlock)
    Private PwdProtectedImage As New Picture(My.Resources.Link)
    Private PwdProtected_w_PWD_Image As New Picture(My.Resources.Linkbreak)
    ''' <summary>
    ''' Created in SetUp rather than here, so both are Nothing until SetUp has run.
    ''' </summary>
    Private Comp_IWP_CellType As FarPoint.Win.Spread.CellType.NumberCellType
    Private Purchased_CellType As FarPoint.Win.Spread.CellType.CheckBoxCellType
    Private EnteredPwd As String = ""
    Private dateCell As New FarPoint.Win.Spread.CellType.DateTimeCellType
    Private ShowImportFeeds As Boolean = False
    Private Reset_Feedbanks As Boolean = False
    Private AA_Values_Converted As Boolean = False

    ''' <summary>
    ''' SetUp must follow InitializeComponent because it writes to designer-created controls such as
    ''' cboFeedType and fpFeeds_Expanded.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetUp()

        Dim x As Boolean = My.Settings.FarmFeeds_View_Option_Simple
    End Sub


    ''' <summary>
    ''' Runs after the constructor, so both spreads already exist. The Return key is remapped in the
    ''' WhenAncestorOfFocused input map of each spread, so pressing Return while focus is anywhere
    ''' inside a grid, including an open editor, moves to the next row.
    ''' </summary>
    Private Sub frmFarmFeeds_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim spreadInput As New FarPoint.Win.Spread.InputMap
        Dim sharedVmap As New FarPoint.Win.Spread.InputMap

        ' Retrieves the input map of the spread
        sharedVmap = fpFeeds_Simple.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)

        ' This maps the Return key to move to next row
        sharedVmap.Put(New Keystroke(Keys.Return, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)

        ' Retrieves the input map of the spread
        sharedVmap = fpFeeds_Expanded.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)

        ' This maps the Return key to move to next row
        sharedVmap.Put(New Keystroke(Keys.Return, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
    End Sub

    ''' <summary>
    ''' Initializing is cleared at once, while SettingUp stays true until every control below has
    ''' been filled.
    ''' </summary>
    Public Sub SetUp()
        SettingUp = True
        Initializing = False

        Me.Text = RM.GetString("Feeds")
        tbtnAA_Conversion_Tool.Text = RM.GetString("A.A. Conversion Tool")
        tbtnFeedbankManager.Text = RM.GetString("My Feedbanks")
        tbtnWaterSources.Text = RM.GetString("Water Sources")
        tbtnImportFeedAnalyses.Text = RM.GetString("Import Feed Analyses")
        tbtnCopyFeed.Text = RM.GetString("Copy")
        tbtnDeleteFeed.Text = RM.GetString("Delete")
        tbtnReorderFeeds.Text = RM.GetString("Reorder")
        tbtnCalculate.Text = RM.GetString("Calculate")
        tbtnCHO_B3_kd.Text = RM.GetString("CHO-B3 kd")
        tbtnFeedComparisonTool.Text = RM.GetString("Feed Comparison Tool")
        tbtnFeedNotes.Text = RM.GetString("Notes")
        tbtnUnlockAllFeeds.Text = RM.GetString("Unlock All")
        tbtnRemoveUnusedFeeds.Text = RM.GetString("Remove Unused Feeds")
        tbtnReconcile.Text = RM.GetString("Reconcile")
        ' Sub items are cleared first so that a repeated SetUp does not leave earlier
        ' Personal/Company entries in the dropdown.
        tbtnReconcile.SubItems.Clear()
        ' With company reconciling off, clicking the button itself reconciles the personal
        ' feedbank. Otherwise the click only opens a two-entry dropdown whose items call the
        ' personal or company handler.
        If My.Settings.Reconcile_Company_Feedbanks = False Then
            AddHandler tbtnReconcile.Click, AddressOf tbtnReconcile_Personal_Feedbank
            tbtnReconcile.AutoExpandOnClick = False
        Else
            Dim btn_Personal_Feedbank As New DevComponents.DotNetBar.ButtonItem
            btn_Personal_Feedbank.Text = RM.GetString("Personal Feedbank")
            AddHandler btn_Personal_Feedbank.Click, AddressOf tbtnReconcile_Personal_Feedbank

            Dim btn_Company_Feedbanks As New DevComponents.DotNetBar.ButtonItem
            btn_Company_Feedbanks.Text = RM.GetString("Company Feedbanks")
            AddHandler btn_Company_Feedbanks.Click, AddressOf tbtnReconcile_Company_Feedbanks

            tbtnReconcile.SubItems.Add(btn_Personal_Feedbank)
            tbtnReconcile.SubItems.Add(btn_Company_Feedbanks)

            tbtnReconcile.AutoExpandOnClick = True
        End If

        ' In the text, the doubled ampersand shows one literal ampersand instead of marking a
        ' mnemonic key.
        tbtnTagAltIDs.Text = RM.GetString("Tag && Alt. IDs")

        LockedImageCellType.BackgroundImage = LockedImage
        PadlockedCellType.BackgroundImage = PadlockedImage
        PwdProtectedCellType.BackgroundImage = PwdProtectedImage
        PwdProtected_w_PWD_CellType.BackgroundImage = PwdProtected_w_PWD_Image
        EmptyImageCellType.BackgroundImage = Nothing
        ' The stretch style is set only after each picture is assigned; EmptyImageCellType is left
        ' out because its BackgroundImage is Nothing.
        LockedImageCellType.BackgroundImage.Style = RenderStyle.Stretch
        PadlockedCellType.BackgroundImage.Style = RenderStyle.Stretch
        PwdProtectedCellType.BackgroundImage.Style = RenderStyle.Stretch
        PwdProtected_w_PWD_CellType.BackgroundImage.Style = RenderStyle.Stretch

        detailBtn.TwoState = False
        detailBtn.Text = "?"

        delBtn.TwoState = False
        delBtn.Text = "X"

        editBtn.TwoState = False
        editBtn.Text = RM.GetString("Edit")

        noEditBtn.TwoState = False
        noEditBtn.Text = " --"

        currencyBtn.TwoState = False
        ' Shows the currency unit from settings, with a leading space like the " --" caption
        ' above.
        currencyBtn.Text = " " & My.Settings.CurrencyUnits

        printBtn.TwoState = False
        printBtn.Text = RM.GetString("Print")

        btnTransferFeed.TwoState = False
        btnTransferFeed.Text = ">"
        btnTransferFeed.TextColor = Color.Black

        btnTransferExistingFeed.TwoState = False
        btnTransferExistingFeed.Text = ">>"
        btnTransferExistingFeed.ButtonColor = Color.White
        btnTransferExistingFeed.TextColor = Color.Green

        btnBlank.TwoState = False
        btnBlank.Text = " "

        btnTransferAll.Text = RM.GetString("Transfer All")

        fpFeeds_Simple.InterfaceRenderer = ei
        fpFeeds_Expanded.InterfaceRenderer = ei

        ' *** SET UP fpFeeds_Expanded SPREAD ***
        fpFeeds_Expanded.ActiveSheetIndex = 0

        ' *** SET UP CELL TYPES ***
        Comp_IWP_CellType = New FarPoint.Win.Spread.CellType.NumberCellType
        With Comp_IWP_CellType
            ' Decimal separator and leading-zero rule follow the regional settings. Values get two
            ' decimals and are limited to between -1,000,000 and 1,000,000.
            .DecimalSeparator = FarPoint.Win.SuperEdit.RegionalSettings.DefaultSettings.DecimalSeparator
            .LeadingZero = FarPoint.Win.Spread.CellType.LeadingZero.UseRegional
            .DecimalPlaces = 2
            .MinimumValue = -1000000
            .MaximumValue = 1000000
        End With
        Purchased_CellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType

        ' Populate the cboFeedType control list
        SetUp_Feed_Types_List()
        ' The stored key is turned into the list's localised text (the list shows the Composite
        ' keys as Mix). If it is missing or no longer listed, the setting is reset and saved and
        ' index 1 is selected.
        If My.Settings.FarmFeeds_FeedType <> "" Then
            ' For example, the stored key "Non-Composite" becomes "Non-Mix" before lookup. That is
            ' item 1 of the list, matching the fallback index used below.
            Dim FeedType_Text As String = RM.GetString(My.Settings.FarmFeeds_FeedType.Replace("Composite", "Mix"))
            If cboFeedType.Items.Contains(FeedType_Text) = True Then
                cboFeedType.SelectedItem = FeedType_Text
            Else
                My.Settings.FarmFeeds_FeedType = "Non-Composite"
                My.Settings.Save()
                cboFeedType.SelectedIndex = 1
            End If
        Else
            My.Settings.FarmFeeds_FeedType = "Non-Composite"
            My.Settings.Save()
            cboFeedType.SelectedIndex = 1
        End If

        chkExpandedView.Text = RM.GetString("Expanded View")
        ' The check box is the inverse of the stored Simple flag. Because SettingUp is still true,
        ' the CheckedChanged event raised here does not save or reload anything.
        If My.Settings.FarmFeeds_View_Option_Simple = True Then
            chkExpandedView.Checked = False
        Else
            chkExpandedView.Checked = True
        End If
        If My.Settings.Feeds_Show_Expanded_Option Then
            chkExpandedView.Visible = True
        Else
            chkExpandedView.Visible = False
        End If

        ' Populate the cboSearchIn control list
        SetUp_Feedbanks_Search_In()

        ' *** SET UP FEEDS DATABASE LIST
        SetUp_Feedbank_Feeds()

        ' Column 0 of tlpFarmFeeds holds the import panel. Width 0 hides it, while a 50 percent
        ' width shows it next to the feeds, and the button caption flips between IMPORT and HIDE
        ' to match.
        If My.Settings.FarmFeeds_Import_Feeds_Open = False Then
            ShowImportFeeds = False
            tlpFarmFeeds.ColumnStyles.Item(0).Width = 0
            btnImportFeeds.Text = RM.GetString("IMPORT")
        Else
            ShowImportFeeds = True
            tlpFarmFeeds.ColumnStyles.Item(0).SizeType = SizeType.Percent
            tlpFarmFeeds.ColumnStyles.Item(0).Width = 50
            btnImportFeeds.Text = RM.GetString("HIDE")
        End If

        dateCell.DateTimeFormat = FarPoint.Win.Spread.CellType.DateTimeFormat.ShortDate
        ' The latest allowed date is fixed at the moment SetUp runs.
        dateCell.MaximumDate = Now

        fpFeeds_Expanded.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        fpFeeds_Expanded.EditModeReplace = True
        fpFeeds_Expanded.EditModePermanent = True

        ' Sheet names are assigned by position, so fpFeeds_Expanded must have at least eighteen
        ' sheets in this order.
        With fpFeeds_Expanded
            .Sheets(0).SheetName = RM.GetString("Quick View")
            .Sheets(1).SheetName = RM.GetString("PRT")
            .Sheets(2).SheetName = RM.GetString("CHO")
            .Sheets(3).SheetName = RM.GetString("Fat")
            .Sheets(4).SheetName = RM.GetString("AA")
            .Sheets(5).SheetName = RM.GetString("Macro Min.")
            .Sheets(6).SheetName = RM.GetString("Micro Min.")
            .Sheets(7).SheetName = RM.GetString("VIT")
            .Sheets(8).SheetName = RM.GetString("Rates")
            .Sheets(9).SheetName = RM.GetString("IDs - CHO & PRT")
            .Sheets(10).SheetName = RM.GetString("IDs - FAs")
            .Sheets(11).SheetName = RM.GetString("Additives")
            .Sheets(12).SheetName = RM.GetString("BioAvails")
            .Sheets(13).SheetName = RM.GetString("Tabular Values")
            .Sheets(14).SheetName = RM.GetString("Mycotoxins")
            .Sheets(15).SheetName = RM.GetString("Other")
            .Sheets(16).SheetName = RM.GetString("Opt. Defaults")
            .Sheets(17).SheetName = RM.GetString("Default Amounts")
        End With

        ' The saved exclusion value becomes an array indexed by sheet position. A true element at
        ' position i hides sheet i, and every other sheet is made visible, so this loop also
        ' reverses earlier hiding.
        Dim Excluded_Sheets As Array = Convert_Value_To_Bit_Positions(CInt(My.Settings.Feeds_Expanded_Excluded_Tabs))
        For i As Integer = 0 To fpFeeds_Expanded.Sheets.Count - 1
            fpFeeds_Expanded.Sheets(i).Visible = Not Excluded_Sheets(i)
        Next

        SetUp_Feeds()

        ' Only labels placed directly on the form are recoloured; labels inside container controls
        ' are not visited.
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is Label Then
                ctrl.ForeColor = Color.Black
            End If
        Next

        tbtnFeedPricingAnalysis.Text = RM.GetString("Feed Pricing Analysis")
        tbtnFeedPricingAnalysis.Visible = True

        ' SettingUp is cleared before Format_Screen, so anything Format_Screen triggers is treated
        ' as normal interaction.
        SettingUp = False
        Format_Screen()
    End Sub

    ''' <summary>
    ''' Item 0 is always the localised "Active Feedbanks", followed by the names from
    ''' Get_Feedbanks_List in that order. With Reset_Selection false, the previous index is kept, or
    ''' -1 (nothing selected) when the list was empty.
    ''' </summary>
    Public Sub SetUp_Feedbanks_Search_In(Optional ByVal Reset_Selection As Boolean = True)
        ' Build list of feedbanks to search in
        Dim selIdx As Integer = -1
        If Reset_Selection = True Then
            selIdx = 0
        Else
            ' The old index is kept by position, not by name, so after feedbanks are added or
            ' removed it can point to a different feedbank.
            If cboSearchIn.Items.Count > 0 Then selIdx = cboSearchIn.SelectedIndex
        End If

        Dim x As System.Windows.Forms.ComboBox.ObjectCollection = cboSearchIn.Items
        x.Clear()
        x.Add(RM.GetString("Active Feedbanks"))
        Dim FeedbankList As New List(Of String)
        FeedbankList = Get_Feedbanks_List()
        If FeedbankList.Count > 0 Then
            For i As Integer = 0 To FeedbankList.Count - 1
                x.Add(FeedbankList(i))
            Next
        End If
        x = Nothing

        ' If the kept index is past the end of the rebuilt list, setting SelectedIndex throws; the
        ' handler clears the flag and falls back to "Active Feedbanks". That fallback assignment
        ' happens with the flag false.
        Try
            SettingUp_FeedbankFeeds = True
            cboSearchIn.SelectedIndex = selIdx
            SettingUp_FeedbankFeeds = False
        Catch ex As Exception
            SettingUp_FeedbankFeeds = False
            cboSearchIn.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: SetUp selects index 1, "Non-Mix", as the default, and the texts must
    ''' match RM lookups of the saved FarmFeeds_FeedType after Composite is replaced by Mix.
    ''' </summary>
    Public Sub SetUp_Feed_Types_List()
        Dim x As System.Windows.Forms.ComboBox.ObjectCollection = cboFeedType.Items
        x.Clear()
        x.Add(RM.GetString("ALL"))
        x.Add(RM.GetString("Non-Mix"))
        x.Add(RM.GetString("Additive"))
        x.Add(RM.GetString("Amino Acid"))
        x.Add(RM.GetString("Animal Protein"))
        x.Add(RM.GetString("Commercial Fat"))
        x.Add(RM.GetString("Commercial Min/Vit"))
        x.Add(RM.GetString("Commercial Protein"))
        x.Add(RM.GetString("Energy"))
        x.Add(RM.GetString("Fat"))
        x.Add(RM.GetString("Grain Type Forage"))
        x.Add(RM.GetString("Hay Crop Forage"))
        x.Add(RM.GetString("Min/Vit"))
        x.Add(RM.GetString("Plant Protein"))
        x.Add(RM.GetString("Calf Liquid Feed"))
        x.Add(RM.GetString("Tropical Energy"))
        x.Add(RM.GetString("Tropical Grain Forage"))
        x.Add(RM.GetString("Tropical Hay Crop Forage"))
        x.Add(RM.GetString("Tropical Protein"))
        x.Add(RM.GetString("Mix"))
        x.Add(RM.GetString("Water"))
    End Sub

    ''' <summary>
    ''' Copy and Delete list the given FeedIDs or, when none are passed, the farm feeds matching the
    ''' saved type. CHO-B3 kd lists the matching non-Composite feeds whose Unlockable flag is set.
    ''' For example, with type "ALL" and feeds A (Energy) and B (Composite), Copy and Delete show A
    ''' and B, while CHO-B3 kd shows only A, and only if A is unlockable.
    ''' </summary>
    Public Sub SetUp_Copy_Delete_Calculate_Buttons(Optional ByVal FeedIDs As List(Of String) = Nothing)

        Dim CurrentText As String
        Dim x As DevComponents.DotNetBar.ButtonItem
        Dim y As DevComponents.DotNetBar.ButtonItem
        Dim z As DevComponents.DotNetBar.ButtonItem
        Dim Mix_Feed_IDs As New List(Of String)

        ' *** FILL DROPDOWN MENUS FOR DELETE, COPY and CALCULATE ***
        tbtnCopyFeed.SubItems.Clear()
        ' All three menus are emptied first, so each call replaces their entries instead of
        ' appending to them.
        tbtnDeleteFeed.SubItems.Clear()
        tbtnCHO_B3_kd.SubItems.Clear()
        ' The parameter shadows the FeedIDs field, so the list built here is local and the field
        ' is untouched.
        If IsNothing(FeedIDs) Then
            FeedIDs = New List(Of String)
            If Farm.Feeds.Count > 0 Then
                For i As Integer = 0 To Farm.Feeds.Count - 1
                    CurrentText = Farm.Feeds(i).ID
                    ' "ALL" keeps every feed and "Non-Composite" keeps every type except
                    ' Composite; any other setting must equal the feed's FeedType exactly.
                    If My.Settings.FarmFeeds_FeedType <> "ALL" Then
                        ' *** Only add feeds whose type matches the selected type. ***
                        If My.Settings.FarmFeeds_FeedType = "Non-Composite" Then
                            ' *** Don't add composite feeds since the selected type is Non-Composite
                            If (Farm.Feeds(i).FeedType <> "Composite") Then
                                FeedIDs.Add(CurrentText)
                                Mix_Feed_IDs.Add(CurrentText)
                            End If
                        Else
                            If Farm.Feeds(i).FeedType = My.Settings.FarmFeeds_FeedType Then
                                FeedIDs.Add(CurrentText)
                                ' When the saved type is "Composite", matching feeds reach Copy
                                ' and Delete, but Mix_Feed_IDs stays empty, so the CHO-B3 kd menu
                                ' gets no items.
                                If (Farm.Feeds(i).FeedType <> "Composite") Then Mix_Feed_IDs.Add(CurrentText)
                            End If
                        End If
                    Else
                        ' *** Else add each feed.
                        FeedIDs.Add(CurrentText)
                        If (Farm.Feeds(i).FeedType <> "Composite") Then Mix_Feed_IDs.Add(CurrentText)
                    End If
                Next
            End If
        Else
            ' *** BELOW SIMPLY REMOVES COMPOSITE FEEDS when there is more than one feed.
            If Farm.Feeds.Count > 0 Then
                ' When IDs are passed in, Farm.Feeds is scanned only to build the CHO-B3 kd
                ' candidates, using the same type filter as above.
                For i As Integer = 0 To Farm.Feeds.Count - 1
                    CurrentText = Farm.Feeds(i).ID
                    If My.Settings.FarmFeeds_FeedType <> "ALL" Then
                        ' *** Only add feeds whose type matches the selected type. ***
                        If My.Settings.FarmFeeds_FeedType = "Non-Composite" Then
                            ' *** Don't add composite feeds since the selected type is Non-Composite
                            If (Farm.Feeds(i).FeedType <> "Composite") Then Mix_Feed_IDs.Add(CurrentText)
                        Else
                            If Farm.Feeds(i).FeedType = My.Settings.FarmFeeds_FeedType Then
                                If (Farm.Feeds(i).FeedType <> "Composite") Then Mix_Feed_IDs.Add(CurrentText)
                            End If
                        End If
                    Else
                        ' *** Else add each feed.
                        If (Farm.Feeds(i).FeedType <> "Composite") Then Mix_Feed_IDs.Add(CurrentText)
                    End If
                Next
            End If
        End If

        ' Each Delete and Copy entry shows the feed name but keeps the feed ID in Tag, which
        ' identifies the feed to the shared click handler. The dropdown arrow is shown only when
        ' there is at least one entry.
        If FeedIDs.Count > 0 Then
            For i As Integer = 0 To FeedIDs.Count - 1
                x = New DevComponents.DotNetBar.ButtonItem
                x.Text = GetFeedName(FeedIDs(i))
                x.Tag = FeedIDs(i)
                AddHandler x.Click, AddressOf tbtnDeleteFeed_Click
                y = New DevComponents.DotNetBar.ButtonItem
                y.Text = GetFeedName(FeedIDs(i))
                y.Tag = FeedIDs(i)
                AddHandler y.Click, AddressOf tbtnCopyFeed_Click
                tbtnDeleteFeed.SubItems.Add(x)
                tbtnCopyFeed.SubItems.Add(y)
            Next
            tbtnDeleteFeed.ShowSubItems = True
            tbtnCopyFeed.ShowSubItems = True
        Else
            tbtnDeleteFeed.ShowSubItems = False
            tbtnCopyFeed.ShowSubItems = False
        End If

        If Mix_Feed_IDs.Count > 0 Then
            For feedBank As Integer = 0 To Mix_Feed_IDs.Count - 1
                ' Each candidate is looked up again through Farm.Feed by ID; only unlockable feeds
                ' get a CHO-B3 kd entry, so this menu can be empty even when feeds are listed.
                If Farm.Feed(Mix_Feed_IDs(feedBank)).Unlockable Then
                    z = New DevComponents.DotNetBar.ButtonItem
                    z.Text = GetFeedName(Mix_Feed_IDs(feedBank))
                    z.Tag = Mix_Feed_IDs(feedBank)
                    AddHandler z.Click, AddressOf tbtnCHO_B3_kd_Click
                    tbtnCHO_B3_kd.SubItems.Add(z)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Without the SettingUp guard, the check set inside SetUp would save settings and call
    ''' SetUp_Feeds before setup finished. After setup, each toggle stores the inverted Simple flag,
    ''' saves it and rebuilds the feed grids.
    ''' </summary>
    Private Sub chkExpandedView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExpandedView.CheckedChanged
        If Not SettingUp Then
            If chkExpandedView.Checked = False Then
                My.Settings.FarmFeeds_View_Option_Simple = True
            Else
                My.Settings.FarmFeeds_View_Option_Simple = False
            End If
            My.Settings.Save()
            SetUp_Feeds()
        End If
    End Sub

End Class

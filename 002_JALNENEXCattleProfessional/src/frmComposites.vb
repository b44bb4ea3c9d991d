' Shows one farm mix at a time, with its ingredient grid, weighted averages, notes and a
' searchable list of feeds from the farm and feedbanks, and sets which controls can be used from
' the mix's lock and password state. The constructor calls SetUp, which translates captions and
' fills cboCompFeeds. It keeps CompID_List in step with the combo so that the same index gives the
' full feed ID. Selecting an item loads Comp from the farm database and then runs SetUp_Composite
' and SetUp_Feedbank_Feeds in that order. SettingUp and SettingUp_FeedbankFeeds are set True while
' controls are being filled and are cleared afterwards.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmComposites
    Inherits System.Windows.Forms.Form

#Region " Controls "

    Friend WithEvents fpFeedbankFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedbankFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cboFeedType_FeedbankFeeds As System.Windows.Forms.ComboBox
    Friend WithEvents lblFeedType_Search As System.Windows.Forms.Label
    Friend WithEvents lblSearchFor As System.Windows.Forms.Label
    Friend WithEvents txtSearchFor As System.Windows.Forms.TextBox
    Friend WithEvents btnReorderComposites As Button
#End Region

#Region " Variables Specific to This Part of the Form Class"
    ''' <summary>
    ''' ID of the mix on screen. SetUp seeds it from compToShow, and the selection handler
    ''' overwrites it with the full ID from CompID_List.
    ''' </summary>
    Private selComp As String = ""
    ''' <summary>
    ''' Default as-fed batch size, 1000 when metric and 2000 otherwise, used to seed nudAFAmt.
    ''' </summary>
    Private Design_AFamt As Single
    Private SettingUp As Boolean
    Private AdjustingDMs As Boolean = False
    Private AdjustingAFs As Boolean = False
    Private DeltaAFamt As Boolean = False
    Private selFeedID As String = ""
    ''' <summary>
    ''' Holds the full ID for each entry of cboCompFeeds at the same index, because the combo shows
    ''' only the GetSimplestFeedID form.
    ''' </summary>
    Private CompID_List As List(Of String)
    ''' <summary>
    ''' The mix currently loaded. Nothing means no mix is selected, and SetUp_Composite then hides
    ''' the notes and stops early.
    ''' </summary>
    Private Comp As clsComposite
    ''' <summary>
    ''' Width given to column 3 of tlpComposites when the formula panel is shown.
    ''' </summary>
    Private OutputsWid As Integer
    Private PausesScreenAdj As Boolean = False
    Private noFocus As New SolidFocusIndicatorRenderer(Color.White, 0)
    ''' <summary>
    ''' The four lock and password flags below are reset and recomputed from Comp on every
    ''' SetUp_Composite call.
    ''' </summary>
    Private CompLocked As Boolean
    ''' <summary>
    ''' True when Comp.Unlockable is False. In formula view it keeps the amounts, remove, rename,
    ''' default-amount and feedbank controls disabled.
    ''' </summary>
    Private Padlocked As Boolean
    Private PwdProtected As Boolean
    Private HasPwdProtectedFds As Boolean
    Private noPaint As Boolean = False

#End Region

#Region " Windows_Form-Generated Code (Other Variables)"
    Private WithEvents dlgAdd_Fds As frmComposites_AddMultipleFeeds
    Private WithEvents dlgRemove_Fds As frmRemoveFeeds
#End Region

#Region " Feedbank Feeds Variables "
    ''' <summary>
    ''' -1 means no total-price row is set.
    ''' </summary>
    Private Total_Price_Row As Integer = -1
    Private SettingUp_FeedbankFeeds As Boolean
    Private btnSelectFeed As New ButtonCellType()
    Private blankBtn As New ButtonCellType()
    Private deleteBtn As New ButtonCellType()
    Private infoBtn As New ButtonCellType()
    Private Feedbanks As List(Of String)
    Private Display_Formula As Boolean
#End Region

#Region " Windows_Form-Generated Code (New)"
    ''' <summary>
    ''' Runs SetUp with no mix ID, so the first mix in the combo is selected when any exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.SetUp()

    End Sub
#End Region

#Region " Instantiation "
    Private Sub frmComposites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim nullMap As InputMap = New InputMap()
        With Me.fpCompFeeds
            Dim CellMap As InputMap = .GetInputMap(InputMapMode.WhenAncestorOfFocused)
            ' While a cell of fpCompFeeds or its editor has focus, Enter moves to the next row.
            CellMap.Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextRow)
        End With

    End Sub

    ''' <summary>
    ''' Can be called again with a full mix ID so that mix is selected. An ID not found in
    ''' CompID_List leaves the selection unchanged.
    ''' </summary>
    Public Sub SetUp(Optional ByVal compToShow As String = "")

        SettingUp = True

        Me.Text = RM.GetString("Mixes")
        Me.lblComposite.Text = RM.GetString("Mix")
        Me.lblBasis.Text = RM.GetString("Basis")
        Me.btnImport.Text = RM.GetString("FEEDS_")
        Me.btnOutput.Text = RM.GetString("OUTPUT_")
        Me.btnCreateCompositeAnalysisReport.Text = RM.GetString("Mix Analysis Report")
        cboBasis.Items.Clear()
        cboBasis.Items.Add(RM.GetString("DM"))
        cboBasis.Items.Add(RM.GetString("As-Fed"))
        Me.radMacroNutrients.Text = RM.GetString("Macro Nutrients")
        Me.radMinVit.Text = RM.GetString("Minerals && Vitamins")
        Me.radBoth.Text = RM.GetString("Both")
        Me.btnCreateComposite.Text = RM.GetString("New")
        Me.btnRenameComposite.Text = RM.GetString("Rename")
        Me.btnDeleteComposite.Text = RM.GetString("Delete")
        Me.btnReorderComposites.Text = RM.GetString("Reorder")
        Me.btnAdjustAmounts.Text = RM.GetString("Set Amounts")
        Me.btnRemoveFeeds_and_Cancel.Text = RM.GetString("Remove Feeds")
        Me.btnRemoveFeeds_and_Cancel.Visible = True
        Me.lblNotes.Text = RM.GetString("Notes")
        Me.btnNotes_Save.Text = RM.GetString("Save")
        Me.btnNotes_Cancel.Text = RM.GetString("Cancel")
        Me.chkIndWorkingPrice.Text = RM.GetString("Compute Mix Price Automatically?")
        Me.tsmRemoveMultipleFeeds.Text = RM.GetString("Remove Multiple Feeds")

        Me.chkIndWorkingPrice.Text = RM.GetString("Auto-Compute Mix Price?")
        Me.lblPrice.Text = RM.GetString("Price")

        Me.btnDefaultAmounts.Text = RM.GetString("View/Edit Default Amounts")
        Me.btnCreateCompositeAnalysisReport.Text = RM.GetString("Mix Analysis Report")
        Me.lblCompLocked.Text = RM.GetString("MIX LOCKED")
        Me.btnImport.Text = RM.GetString("IMPORT")
        Me.btnOutput.Text = RM.GetString("OUTPUT_")

        ' Called with its default argument, so the search scope goes back to index 0, Farm.
        Me.SetUp_Feedbanks_List()

        selComp = compToShow
        Me.fpCompFeeds.InterfaceRenderer = ei
        Me.fpWeightedAverages.InterfaceRenderer = ei

        ' Sets the unit label and default batch, e.g. metric gives "kg As-Fed" and 1000, otherwise
        ' "lbs As-Fed" and 2000.
        If My.Settings.Metric Then
            Me.lblAFAmt.Text = RM.GetString("kg As-Fed")
            Design_AFamt = 1000
        Else
            Me.lblAFAmt.Text = RM.GetString("lbs As-Fed")
            Design_AFamt = 2000
        End If
        ' Values below 1 get three decimals and a 0.001 minimum. With 1000 or 2000 the second
        ' branch applies, giving a minimum of 1 and two decimals.
        If Design_AFamt < 1 Then
            Me.nudAFAmt.Minimum = 0.001D
            Me.nudAFAmt.DecimalPlaces = 3
        ElseIf Design_AFamt >= 1 Then
            Me.nudAFAmt.Minimum = 1
            Me.nudAFAmt.DecimalPlaces = 2
        End If
        Me.nudAFAmt.Value = CDec(Design_AFamt)


        Dim i As Integer
        Dim CompID As String
        cboCompFeeds.Items.Clear()
        CompID_List = New List(Of String)
        ' Walks every farm feed in Farm.FeedIDs order and keeps only composites, so the combo
        ' order follows the farm's feed order.
        If Farm.Feeds.Count > 0 Then
            For i = 0 To Farm.Feeds.Count - 1
                CompID = Farm.FeedIDs(i)

                If Farm(CompID).IsComposite Then
                    'Add to CompID_List
                    cboCompFeeds.Items.Add(GetSimplestFeedID(CompID))
                    CompID_List.Add(CompID)
                End If
            Next i
        End If

        ' Reordering needs at least two mixes.
        If CompID_List.Count > 1 Then
            btnReorderComposites.Enabled = True
        Else
            btnReorderComposites.Enabled = False
        End If

        ' Setting SelectedIndex raises cboCompFeeds_SelectedIndexChanged, which loads Comp and
        ' builds the display.
        If compToShow = "" Then
            If cboCompFeeds.Items.Count > 0 Then
                cboCompFeeds.SelectedIndex = 0
            End If
        Else
            ' Linear search on the full ID. -1 means not found, and the current selection and Comp
            ' are then left as they were.
            Dim CompToShowIndex As Integer = -1
            If CompID_List.Count > 0 Then
                For i = 0 To CompID_List.Count - 1
                    If CompID_List.Item(i) = compToShow Then
                        CompToShowIndex = i
                        Exit For
                    End If
                Next i
            End If

            If CompToShowIndex >= 0 Then
                Try
                    cboCompFeeds.SelectedIndex = CompToShowIndex
                Catch ex As Exception
                    If cboCompFeeds.Items.Count > 0 Then
                        cboCompFeeds.SelectedIndex = 0
                    End If
                End Try
            End If
        End If

        ' selComp is still empty only when no mix was requested and none was selected. The grid is
        ' then cleared and the layout forced to the 550-wide panel, with Import and Output shown.
        If selComp = "" Then
            SetUp_Comp_Feeds_Grid(Nothing)
            ' Saved so later mixes also open on the feeds panel.
            My.Settings.Composites_Show_Feeds = True
            My.Settings.Save()
            Me.tlpComposites.ColumnStyles(1).Width = 0
            Me.tlpComposites.ColumnStyles(2).Width = 550
            Me.tlpComposites.ColumnStyles(3).Width = 0
            Me.tlpComposites.ColumnStyles(4).Width = 30
            Me.btnImport.Visible = True
            Me.btnOutput.Visible = True
        Else
            ' Otherwise SetUp_Composite runs again for whatever Comp is currently loaded.
            SetUp_Composite()
        End If

        SettingUp = True
        ' Index 0 is DM and 1 is As-Fed, matching the order the items were added above.
        If My.Settings.Composites_DMBasis = True Then
            cboBasis.SelectedIndex = 0
        Else
            cboBasis.SelectedIndex = 1
        End If

        Me.SettingUp = False

        Me.StartPosition = FormStartPosition.CenterScreen

        Me.SettingUp = False
    End Sub

#End Region

#Region " Select Feed to Display in Main Composites Spread "
    Private Sub cboCompFeeds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCompFeeds.SelectedIndexChanged

        ' Needs a valid selection, since the combo index is used directly as an index into
        ' CompID_List.
        selComp = CompID_List(cboCompFeeds.SelectedIndex)
        ' Fetches the stored composite for the selected farm feed and wraps it in a new
        ' clsComposite. Display_Formula is then copied from it.
        Me.Comp = New clsComposite(FarmDB_Get_Composite(Farm(selComp), Nothing))
        If Not IsNothing(Me.Comp) Then
            Me.Display_Formula = Me.Comp.Display_Formula
        Else
            Me.Display_Formula = False
        End If

        ' The mix display is built before the feedbank panel is refreshed.
        SetUp_Composite()

        SetUp_Feedbank_Feeds()

    End Sub

    Public Sub SetUp_Composite()

        ' Padlocked starts True and is set again from Comp.Unlockable further down.
        CompLocked = False
        Padlocked = True
        PwdProtected = False
        HasPwdProtectedFds = False

        Me.SettingUp = True

        If IsNothing(Comp) Then
            Me.txtNotes.Text = ""
            Me.tlpNotes.Enabled = False
            Me.tlpNotes.Visible = False
            Exit Sub
        Else
            Me.tlpNotes.Enabled = True
            Me.tlpNotes.Visible = True

            ' NOTES FOR MIX
            SetUp_Note()

            ' An empty password, or one for which Feed_Password_Present returns True, leaves the
            ' mix open. Otherwise the mix is PwdProtected and its ingredients are not checked.
            If Comp.Password = "" OrElse Feed_Password_Present(Comp.Password) Then
                ' THE COMPOSITE ITSELF IS NOT PASSWORD PROTECTED
                If Not Comp.Feeds.Count = 0 Then
                    ' Each ingredient is cast by its type to reach its Password. The scan stops at
                    ' the first one whose check fails and sets HasPwdProtectedFds.
                    For i As Integer = 0 To Comp.Feeds.Count - 1
                        If TypeOf Comp.Feeds(i) Is clsFeed Then
                            If Feed_Password_Present(DirectCast(Comp.Feeds(i), clsFeed).Password) Then
                                Continue For
                            Else
                                HasPwdProtectedFds = True
                                Exit For
                            End If
                        Else
                            If Feed_Password_Present(DirectCast(Comp.Feeds(i), clsComposite).Password) Then
                                Continue For
                            Else
                                HasPwdProtectedFds = True
                                Exit For
                            End If

                        End If
                    Next

                End If

            Else
                ' THE COMPOSITE ITSELF IS PASSWORD PROTECTED
                PwdProtected = True

            End If

            ' A mix counts as locked when it is flagged Locked or its Source differs from the
            ' current UserID.
            If Comp.Locked Or Not Comp.Source = My.Settings.UserID Then
                CompLocked = True
            End If

            If Comp.Unlockable = False Then
                Padlocked = True
            Else
                Padlocked = False
            End If

            ' Both grids are built before the layout below picks which panel is visible.
            SetUp_Comp_Feeds_Grid(Comp)

            SetUp_Weighted_Averages()

            If Me.Display_Formula Then
                ' Will show *either* weighted averages *or* amounts of feeds in template formula
                If Comp.Feeds.Count > 0 Then
                    ' Composites_Show_Feeds picks which panel fills the table. The other panel's
                    ' column is set to 0 and a 30-wide strip stays beside the visible one.
                    If Not My.Settings.Composites_Show_Feeds Then
                        ' SHOW FORMULA
                        Me.tlpComposites.ColumnStyles(1).Width = 30
                        Me.tlpComposites.ColumnStyles(2).Width = 0
                        Me.tlpComposites.ColumnStyles(3).Width = OutputsWid
                        Me.tlpComposites.ColumnStyles(4).Width = 0
                        Me.btnImport.Visible = True
                        Me.btnImport.Enabled = True
                        Me.btnOutput.Visible = False
                    Else
                        ' SHOW WEIGHTED AVERAGES
                        Me.tlpComposites.ColumnStyles(1).Width = 0
                        Me.tlpComposites.ColumnStyles(2).Width = 550
                        Me.tlpComposites.ColumnStyles(3).Width = 0
                        Me.tlpComposites.ColumnStyles(4).Width = 30
                        Me.btnImport.Visible = False
                        Me.btnOutput.Visible = True
                        Me.btnOutput.Enabled = True
                    End If

                Else
                    ' A mix with no ingredients always opens on the feeds panel, and this is saved
                    ' to settings.
                    Me.tlpComposites.ColumnStyles(1).Width = 0
                    Me.tlpComposites.ColumnStyles(2).Width = 550
                    Me.tlpComposites.ColumnStyles(3).Width = 0
                    Me.tlpComposites.ColumnStyles(4).Width = 30
                    Me.btnImport.Visible = True
                    Me.btnOutput.Visible = False
                    My.Settings.Composites_Show_Feeds = True
                    My.Settings.Save()

                End If

                Me.chkIndWorkingPrice.Enabled = True

            Else
                ' PerformClick raises Click only while the button can be selected, so btnOutput is
                ' shown and enabled first and is hidden again a few lines below.
                Me.btnOutput.Visible = True
                Me.btnOutput.Enabled = True
                Me.btnOutput.PerformClick()
                ' When the formula is not displayed, automatic pricing and Import are disabled.
                Me.chkIndWorkingPrice.Enabled = False
                Me.btnImport.Visible = True
                Me.btnImport.Enabled = False
                Me.btnOutput.Visible = False
            End If

        End If

        ' Precedence: password protection disables all of these. In formula view the result
        ' depends on Padlocked, where a padlocked mix still allows changing the batch size, basis
        ' and report. Without formula view all of these are disabled.
        If PwdProtected Then
            Me.btnAdjustAmounts.Enabled = False
            Me.btnRemoveFeeds_and_Cancel.Enabled = False
            Me.nudAFAmt.Enabled = False
            Me.cboBasis.Enabled = False
            Me.btnCreateCompositeAnalysisReport.Enabled = False
            Me.fpFeedbankFeeds.Enabled = False
            Me.btnRenameComposite.Enabled = False
            Me.btnDefaultAmounts.Enabled = False

        ElseIf Display_Formula Then
            If Padlocked Then
                Me.btnAdjustAmounts.Enabled = False
                Me.btnRemoveFeeds_and_Cancel.Enabled = False
                Me.nudAFAmt.Enabled = True
                Me.cboBasis.Enabled = True
                Me.btnCreateCompositeAnalysisReport.Enabled = True
                Me.fpFeedbankFeeds.Enabled = False
                Me.btnRenameComposite.Enabled = False
                Me.btnDefaultAmounts.Enabled = False
            Else
                Me.btnAdjustAmounts.Enabled = True
                Me.btnRemoveFeeds_and_Cancel.Enabled = True
                Me.nudAFAmt.Enabled = True
                Me.cboBasis.Enabled = True
                Me.btnCreateCompositeAnalysisReport.Enabled = True
                Me.fpFeedbankFeeds.Enabled = True
                Me.btnRenameComposite.Enabled = True
                Me.btnDefaultAmounts.Enabled = True
            End If
        Else
            Me.btnAdjustAmounts.Enabled = False
            Me.btnRemoveFeeds_and_Cancel.Enabled = False
            Me.nudAFAmt.Enabled = False
            Me.cboBasis.Enabled = False
            Me.btnCreateCompositeAnalysisReport.Enabled = False
            Me.fpFeedbankFeeds.Enabled = False
            Me.btnRenameComposite.Enabled = False
            Me.btnDefaultAmounts.Enabled = False

        End If

        Me.SettingUp = False

    End Sub

    ''' <summary>
    ''' Reads the note from the farm's copy of the feed by Comp.ID rather than from Comp. An empty
    ''' ID hides the notes panel.
    ''' </summary>
    Private Sub SetUp_Note()

        Dim theNote As String
        Dim CompID As String

        CompID = Comp.ID

        If CompID <> "" Then
            theNote = Farm(CompID).Notes
            Me.txtNotes.Enabled = True
            Me.tlpNotes.Visible = True
        Else
            theNote = ""
            Me.txtNotes.Enabled = False
            Me.tlpNotes.Visible = False
        End If

        ' Notes are read-only unless the formula is displayed.
        If Not Display_Formula Then
            Me.txtNotes.Enabled = False
        End If

        Me.txtNotes.Text = theNote
        ' Must come after setting Text, because that raises txtNotes_TextChanged, which would
        ' otherwise leave Save enabled.
        Me.btnNotes_Save.Enabled = False

    End Sub

    Private Sub txtNotes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged

        Me.btnNotes_Save.Enabled = True

    End Sub

    Private Sub btnNotes_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotes_Save.Click

        ' These identity fields are what FarmDB_Set_Feed_Notes uses to find the stored feed.
        Dim Name As String = Comp.Name
        Dim Source As String = Comp.Source
        Dim SourceID As String = Comp.SourceID
        Dim Mill_ID As String = Comp.Mill_ID
        Dim Note As String
        Dim msg As String

        Note = Me.txtNotes.Text

        ' A note over the limit is not saved. For example, with 70,000 characters the first 65,535
        ' are highlighted, and DoEvents lets the highlight paint before the modal message appears.
        If Note.Length > 65535 Then
            Me.txtNotes.Select(0, 65535)
            Application.DoEvents()

            msg = RM.GetString("Mix Notes cannot exceed 65,535 characters.")
            msg &= "  " & RM.GetString("Please edit your note and try again.")

            MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Note Too Long"))
            Me.txtNotes.Focus()
            Exit Sub
        End If

        Try
            ' The in-memory farm is updated first. A failure is rethrown with the same message, so
            ' the database write below does not happen.
            Farm.Edit_Feed(Comp.ID, "Notes", Note, True, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        FarmDB_Set_Feed_Notes(Name, Source, SourceID, Mill_ID, Note)

        Me.btnNotes_Save.Enabled = False

    End Sub

    Private Sub btnNotes_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotes_Cancel.Click

        ' Reloads the stored note, discarding edits. SetUp_Note also disables Save.
        SetUp_Note()
        Me.btnNotes_Save.Enabled = False

    End Sub

#End Region

#Region " Feedbank Feeds "
    ''' <summary>
    ''' Rebuilds cboSearchIn with three fixed scopes followed by one entry per feedbank.
    ''' Reset_Selection True selects Farm. False keeps the previous index, or -1 if the list was
    ''' empty.
    ''' </summary>
    Public Sub SetUp_Feedbanks_List(Optional ByVal Reset_Selection As Boolean = True)

        Dim prevSelection As Integer = -1
        If Reset_Selection Then
            prevSelection = 0
        ElseIf Me.cboSearchIn.Items.Count > 0 Then
            prevSelection = Me.cboSearchIn.SelectedIndex
        End If

        With Me.cboSearchIn.Items
            .Clear()
            .Add(RM.GetString("Farm"))
            .Add(RM.GetString("Farm & Active Feedbanks"))
            .Add(RM.GetString("Active Feedbanks"))

            ' This local list hides the Feedbanks field, which is set in SetUp_Feedbank_Feeds
            ' instead.
            Dim Feedbanks As New List(Of String)
            Feedbanks = Get_Feedbanks_List()
            If Feedbanks.Count > 0 Then
                For i As Integer = 0 To Feedbanks.Count - 1
                    .Add(Feedbanks(i))
                Next i
            End If
        End With

        ' If the kept index is past the end of the rebuilt list, the assignment throws. The flag
        ' is then cleared and the selection falls back to Farm.
        Try
            Me.SettingUp_FeedbankFeeds = True
            Me.cboSearchIn.SelectedIndex = prevSelection
            Me.SettingUp_FeedbankFeeds = False

        Catch ex As Exception
            SettingUp_FeedbankFeeds = False
            Me.cboSearchIn.SelectedIndex = 0
        End Try

    End Sub

    ''' <summary>
    ''' Configures the spread's button cell types, clears the spread and filters, stores the
    ''' feedbank list, then fills the rows with Get_Feedbank_Feeds. The whole run happens with
    ''' SettingUp_FeedbankFeeds set True.
    ''' </summary>
    Public Sub SetUp_Feedbank_Feeds()

        SettingUp_FeedbankFeeds = True

        Me.fpFeedbankFeeds.InterfaceRenderer = ei

        ' TwoState False makes these plain push buttons rather than toggles.
        btnSelectFeed.TwoState = False
        btnSelectFeed.Text = "<"

        blankBtn.TwoState = False
        blankBtn.Text = " "

        deleteBtn.TwoState = False
        deleteBtn.Text = "X"

        infoBtn.TwoState = False
        infoBtn.Text = "?"

        Reset_Feedbank_Feeds_Spread()
        Me.txtSearchFor.Text = ""

        ' Populate cboFeedType_FeedbankFeeds
        With Me.cboFeedType_FeedbankFeeds.Items
            ' The order here fixes each type's index. Index 0, ALL, is selected below.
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
        End With
        cboFeedType_FeedbankFeeds.SelectedIndex = 0

        Me.Feedbanks = Get_Feedbanks_List()

        Me.lblSearchFor.Text = RM.GetString("Search For")
        Me.lblFeedType_Search.Text = RM.GetString("Feed Type")
        ' The progress bar is hidden and the search labels are set back to black for a fresh
        ' search.
        Me.prgAvailableFeeds.Visible = False
        Me.lblFeedType_Search.ForeColor = Color.Black
        Me.lblSearchFor.ForeColor = Color.Black

        Me.Get_Feedbank_Feeds()

        SettingUp_FeedbankFeeds = False

    End Sub

#End Region


End Class

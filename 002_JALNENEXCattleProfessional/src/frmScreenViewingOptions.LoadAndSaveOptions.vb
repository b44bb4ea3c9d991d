' Loads the user's screen-visibility preferences from My.Settings into checkboxes and checked list
' boxes when the form is built, and writes them back when it closes. Boolean options map straight
' to checkboxes. Each group of hideable tabs, sections, buttons or reports is stored as one
' integer mask in which a set bit means the item is excluded, so a checked item means shown.
' Loading expands each mask with Convert_Value_To_Bit_Positions and negates each element; saving
' rebuilds the mask by adding 2 to the power of the index for every unchecked item, then saves the
' settings.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmScreenViewingOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates the form and fills its controls from the saved settings.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetUp()
    End Sub
    ''' <summary>
    ''' Runs the three loaders in turn. Each one touches its own controls and settings, so their
    ''' order does not change the result. This must run after InitializeComponent, because it writes
    ''' into the controls the designer creates.
    ''' </summary>
    Sub SetUp()
        SetUp_Farm_Locations_Cattle_Screen_Options()
        SetUp_Feeds_Screen_Options()
        SetUp_Recipe_Screen_Options()

    End Sub

    ''' <summary>
    ''' Retrieve_Settings_Values stores the three farm reports as bits worth 1, 2 and 4, so elements
    ''' 0, 1 and 2 here must line up with those bits. The two full-input options are plain booleans.
    ''' </summary>
    Private Sub SetUp_Farm_Locations_Cattle_Screen_Options()
        With My.Settings
            ' A stored zero means nothing is excluded, so all three reports are shown without
            ' converting the mask.
            If .Farm_Excluded_Reports = 0 Then
                chkShowMultiGroupReport.Checked = True
                chkShowGroupRationComparisonReport.Checked = True
                chkShowMultiGroupCustomReport.Checked = True
            Else
                Dim myScreen_Arrary As Array = Convert_Value_To_Bit_Positions(.Farm_Excluded_Reports)

                ' An element that is true means the report is excluded, so Not turns it into the
                ' checkbox's shown state. For example, a stored 5 came from 1 + 4, meaning the
                ' multi-group report and the custom report were hidden.
                chkShowMultiGroupReport.Checked = Not myScreen_Arrary(0)
                chkShowGroupRationComparisonReport.Checked = Not myScreen_Arrary(1)
                chkShowMultiGroupCustomReport.Checked = Not myScreen_Arrary(2)
            End If
            chkLocationsShowFullInputs.Checked = .Locations_Full_Inputs
            chkCattleShowFullInputs.Checked = .Cattle_Full_Inputs
        End With

    End Sub
    Private Sub SetUp_Feeds_Screen_Options()
        With My.Settings
            ' The array is read by list item index, so it needs at least as many elements as
            ' clbExpandedFeeds has items. Element i corresponds to bit 2^i written on save.
            Dim myExcludedExpandedFeedsList As Array = Convert_Value_To_Bit_Positions(.Feeds_Expanded_Excluded_Tabs)
            For intIndex As Integer = 0 To clbExpandedFeeds.Items.Count - 1
                clbExpandedFeeds.SetItemChecked(intIndex, Not myExcludedExpandedFeedsList(intIndex))
            Next
            chkShowExpandedFeeds.Checked = .Feeds_Show_Expanded_Option

            ' The same pattern applies to the edit-feed dialog sections, with its own separate
            ' mask.
            Dim myExcludedEditFeedsDialogList As Array = Convert_Value_To_Bit_Positions(.Feeds_Edit_Dialog_Excluded_Sections)
            For intIndex As Integer = 0 To clbEditFeedsDialog.Items.Count - 1
                clbEditFeedsDialog.SetItemChecked(intIndex, Not myExcludedEditFeedsDialogList(intIndex))
            Next
            chkShowNonCompanyFeedbanks.Checked = .MyFeedbanks_Show_Non_Company_Feedbanks
            chkShowJALNENEXFeedbank.Checked = .MyFeedbanks_Show_JALNENEX_Feedbank
        End With
    End Sub
    ''' <summary>
    ''' Changes only the on-screen checks. Nothing reaches My.Settings until the form closes and
    ''' Retrieve_Settings_Values runs.
    ''' </summary>
    Private Sub btnFeedsExpanded_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFeedsExpanded_SelectAll.Click
        With clbExpandedFeeds
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, True)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Unchecks every expanded-feed tab. Left unchanged, this saves with every bit set for this
    ''' list.
    ''' </summary>
    Private Sub btnFeedsExpanded_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFeedsExpanded_ClearAll.Click
        With clbExpandedFeeds
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Checks every edit-dialog section; on save this list's mask becomes zero.
    ''' </summary>
    Private Sub btnEditFeedDialog_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFeedDialog_SelectAll.Click
        With clbEditFeedsDialog
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, True)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Unchecks every edit-dialog section, so each one's bit is set in the saved mask.
    ''' </summary>
    Private Sub btnEditFeedDialog_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFeedDialog_ClearAll.Click
        With clbEditFeedsDialog
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, False)
            Next
        End With
    End Sub
    ''' <summary>
    ''' Loads four independent masks (recipe screen tabs, toolbar buttons, ration tabs, reports)
    ''' into four lists. Each follows the same rule: element i is indexed by list position i, and
    ''' true means hidden.
    ''' </summary>
    Private Sub SetUp_Recipe_Screen_Options()
        With My.Settings
            Dim myExcludedRecipeTabsList As Array = Convert_Value_To_Bit_Positions(.Recipes_Screen_Excluded_Tabs)
            For intIndex As Integer = 0 To clbRecipeScreenTabs.Items.Count - 1
                clbRecipeScreenTabs.SetItemChecked(intIndex, Not myExcludedRecipeTabsList(intIndex))
            Next
            Dim myExcludedToolbarButtonsList As Array = Convert_Value_To_Bit_Positions(.Recipes_Toolbar_Excluded_Buttons)
            For intIndex As Integer = 0 To clbRecipeToolbarButtons.Items.Count - 1
                clbRecipeToolbarButtons.SetItemChecked(intIndex, Not myExcludedToolbarButtonsList(intIndex))
            Next
            Dim myExcludedRationTabsList As Array = Convert_Value_To_Bit_Positions(.Ration_Tab_Excluded_Tabs)
            For intIndex As Integer = 0 To clbRationTabs.Items.Count - 1
                clbRationTabs.SetItemChecked(intIndex, Not myExcludedRationTabsList(intIndex))
            Next
            Dim myExcludedReportsList As Array = Convert_Value_To_Bit_Positions(.Reports_Excluded)
            For intIndex As Integer = 0 To clbReports.Items.Count - 1
                clbReports.SetItemChecked(intIndex, Not myExcludedReportsList(intIndex))
            Next
        End With
    End Sub
    ''' <summary>
    ''' As with the other Select All/Clear All buttons, this works on clbRecipeScreenTabs only and
    ''' affects settings only at close.
    ''' </summary>
    Private Sub btnRecipeTabs_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecipeTabs_SelectAll.Click
        With clbRecipeScreenTabs
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, True)
            Next
        End With
    End Sub

    Private Sub btnRecipeTabs_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecipeTabs_ClearAll.Click
        With clbRecipeScreenTabs
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Works on the toolbar-button list only.
    ''' </summary>
    Private Sub btnRecipeToolbarButtons_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecipeToolbarButtons_SelectAll.Click
        With clbRecipeToolbarButtons
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, True)
            Next
        End With
    End Sub

    Private Sub btnRecipeToolbarButtons_ClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecipeToolbarButtons_ClearAll.Click
        With clbRecipeToolbarButtons
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Works on the ration-tab list only.
    ''' </summary>
    Private Sub btnRationTabs_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRationTabs_SelectAll.Click
        With clbRationTabs
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, True)
            Next
        End With
    End Sub

    Private Sub btnRationTabs_ClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRationTabs_ClearAll.Click
        With clbRationTabs
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, False)
            Next
        End With
    End Sub
    ''' <summary>
    ''' Works on the reports list only.
    ''' </summary>
    Private Sub btnReports_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReports_SelectAll.Click
        With clbReports
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, True)
            Next
        End With
    End Sub

    Private Sub btnReports_ClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReports_ClearAll.Click
        With clbReports
            For intIndex As Integer = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Does the reverse of SetUp: it turns each control's state back into the settings, then saves.
    ''' Each mask is rebuilt from zero, so hidden items left over from an earlier save do not carry
    ''' over.
    ''' </summary>
    Sub Retrieve_Settings_Values()
        Dim intNumber As Integer

        With My.Settings

            ' Example: if the first and third farm reports are unchecked, this gives 1 + 4 = 5. If
            ' all three are checked it gives 0, which takes the all-shown path on the next load.
            intNumber = 0
            If Not chkShowMultiGroupReport.Checked Then
                intNumber += 1
            End If
            If Not chkShowGroupRationComparisonReport.Checked Then
                intNumber += 2
            End If
            If Not chkShowMultiGroupCustomReport.Checked Then
                intNumber += 4
            End If
            .Farm_Excluded_Reports = intNumber
            .Locations_Full_Inputs = chkLocationsShowFullInputs.Checked
            .Cattle_Full_Inputs = chkCattleShowFullInputs.Checked
            ' Each unchecked item at index i adds 2^i. For example, if items 0 and 3 are
            ' unchecked, the mask is 1 + 8 = 9. CInt converts the Double that the ^ operator
            ' produces.
            Dim intFeeds_Expanded_Excluded_Tabs As Integer = 0
            For intIndex As Integer = 0 To clbExpandedFeeds.Items.Count - 1
                If Not clbExpandedFeeds.GetItemChecked(intIndex) Then
                    intFeeds_Expanded_Excluded_Tabs += CInt(2 ^ intIndex)
                End If
            Next
            .Feeds_Expanded_Excluded_Tabs = intFeeds_Expanded_Excluded_Tabs
            .Feeds_Show_Expanded_Option = chkShowExpandedFeeds.Checked
            Dim intFeeds_Edit_Dialog_Excluded_Sections As Integer = 0
            For intIndex As Integer = 0 To clbEditFeedsDialog.Items.Count - 1
                If Not clbEditFeedsDialog.GetItemChecked(intIndex) Then
                    intFeeds_Edit_Dialog_Excluded_Sections += CInt(2 ^ intIndex)
                End If
            Next
            .Feeds_Edit_Dialog_Excluded_Sections = intFeeds_Edit_Dialog_Excluded_Sections
            .MyFeedbanks_Show_Non_Company_Feedbanks = chkShowNonCompanyFeedbanks.Checked
            .MyFeedbanks_Show_JALNENEX_Feedbank = chkShowJALNENEXFeedbank.Checked
            Dim intRecipes_Screen_Excluded_Tabs As Integer = 0
            For intIndex As Integer = 0 To clbRecipeScreenTabs.Items.Count - 1
                If Not clbRecipeScreenTabs.GetItemChecked(intIndex) Then
                    intRecipes_Screen_Excluded_Tabs += CInt(2 ^ intIndex)
                End If
            Next
            .Recipes_Screen_Excluded_Tabs = intRecipes_Screen_Excluded_Tabs
            Dim intRecipes_Toolbar_Excluded_Buttons As Integer = 0
            For intIndex As Integer = 0 To clbRecipeToolbarButtons.Items.Count - 1
                If Not clbRecipeToolbarButtons.GetItemChecked(intIndex) Then
                    intRecipes_Toolbar_Excluded_Buttons += CInt(2 ^ intIndex)
                End If
            Next
            .Recipes_Toolbar_Excluded_Buttons = intRecipes_Toolbar_Excluded_Buttons
            Dim intRation_Tab_Excluded_Tabs As Integer = 0
            For intIndex As Integer = 0 To clbRationTabs.Items.Count - 1
                If Not clbRationTabs.GetItemChecked(intIndex) Then
                    intRation_Tab_Excluded_Tabs += CInt(2 ^ intIndex)
                End If
            Next
            .Ration_Tab_Excluded_Tabs = intRation_Tab_Excluded_Tabs
            Dim intReports_Excluded As Integer = 0
            For intIndex As Integer = 0 To clbReports.Items.Count - 1
                If Not clbReports.GetItemChecked(intIndex) Then
                    intReports_Excluded += CInt(2 ^ intIndex)
                End If
            Next
            .Reports_Excluded = intReports_Excluded
        End With
        ' Without Save, the changed values would last only for this run of the program.
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Saves on every close, however the form is closed, so whatever the controls show at that
    ''' moment becomes the stored preference.
    ''' </summary>
    Private Sub frmScreenViewingOptions_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Retrieve_Settings_Values()
    End Sub
End Class

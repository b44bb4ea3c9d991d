' Loads the recipe-screen, ration-tab and report visibility choices from the shared Settings
' object into checked lists. It also keeps the Settings lists of ration output, environmental and
' activity templates in step with list boxes on the form. Each template list is shown by name, and
' the add and remove handlers edit the Settings list first and then rebuild the list box from it,
' so after each rebuild the box order matches the Settings order. Ration output templates also
' feed six default-template combo boxes whose first entry is the default choice.
' SetUp_Default_ROTs rebuilds those combos after ration output adds and removes, and their change
' handlers write the chosen name back into Settings.
Imports System.Collections.ObjectModel

Partial Public Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows which recipe-screen tabs, toolbar buttons, ration tabs and reports are included. Each
    ''' stored value holds exclusions, and Convert_Value_To_Bit_Positions turns it into an array
    ''' read by item position. An item is checked when its position is not set, so a checked box
    ''' means the item is shown. Each array must have at least as many entries as its list has
    ''' items, because the loops index it up to Items.Count - 1.
    ''' </summary>
    Private Sub SetUp_Recipe_Screen_Options()
        With Settings
            'Recipe Screen
            Dim Recipe_Screen_Tabs As Array = Convert_Value_To_Bit_Positions(.Recipes_Screen_Excluded_Tabs)
            For i As Integer = 0 To clbRecipeScreenTabs.Items.Count - 1
                ' For example, if position 2 of the converted array is set, the third tab is left
                ' unchecked, while a tab whose position is clear is checked.
                clbRecipeScreenTabs.SetItemChecked(i, Not Recipe_Screen_Tabs(i))
            Next

            ' The toolbar buttons use the same inversion; positions line up with the order of the
            ' items in clbRecipeToolbarButtons.
            Dim Recipe_Screen_Toolbar_Buttons As Array = Convert_Value_To_Bit_Positions(.Recipes_Toolbar_Excluded_Buttons)
            For i As Integer = 0 To clbRecipeToolbarButtons.Items.Count - 1
                clbRecipeToolbarButtons.SetItemChecked(i, Not Recipe_Screen_Toolbar_Buttons(i))
            Next

            'Ration Tab
            Dim Ration_Tabs As Array = Convert_Value_To_Bit_Positions(.Ration_Tab_Excluded_Tabs)
            ' The ration tabs and the reports below follow the same rule: checked means the item's
            ' position is not in the excluded value.
            For i As Integer = 0 To clbRationTabs.Items.Count - 1
                clbRationTabs.SetItemChecked(i, Not Ration_Tabs(i))
            Next

            'Reports
            Dim Reports As Array = Convert_Value_To_Bit_Positions(.Reports_Excluded)
            For i As Integer = 0 To clbReports.Items.Count - 1
                clbReports.SetItemChecked(i, Not Reports(i))
            Next

            ' The label text and the show flag are copied straight across, with no checks on the
            ' label.
            txtCustomReportsLabel.Text = .Custom_Reports_Label
            chkShowCustomReports.Checked = .Show_Custom_Reports_Button
        End With
    End Sub

    ''' <summary>
    ''' Checks every recipe-screen tab, which in this form's scheme means none of them is excluded;
    ''' the ClearAll handler below does the reverse.
    ''' </summary>
    Private Sub btnRecipeTabs_SelectAll_Click(sender As Object, e As System.EventArgs) Handles btnRecipeTabs_SelectAll.Click
        With clbRecipeScreenTabs
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Unchecks every recipe-screen tab, the opposite of the SelectAll handler above.
    ''' </summary>
    Private Sub btnRecipeTabs_ClearAll_Click(sender As Object, e As System.EventArgs) Handles btnRecipeTabs_ClearAll.Click
        With clbRecipeScreenTabs
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Checks every toolbar button; the next handler clears them all.
    ''' </summary>
    Private Sub btnRecipeToolbarButtons_SelectAll_Click(sender As Object, e As System.EventArgs) Handles btnRecipeToolbarButtons_SelectAll.Click
        With clbRecipeToolbarButtons
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next
        End With
    End Sub

    Private Sub btnRecipeToolbarButtons_ClearAll_Click(sender As Object, e As System.EventArgs) Handles btnRecipeToolbarButtons_ClearAll.Click
        With clbRecipeToolbarButtons
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Checks every ration tab; the next handler clears them all.
    ''' </summary>
    Private Sub btnRationTabs_SelectAll_Click(sender As Object, e As System.EventArgs) Handles btnRationTabs_SelectAll.Click
        With clbRationTabs
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next
        End With
    End Sub

    Private Sub btnRationTabs_ClearAll_Click(sender As Object, e As System.EventArgs) Handles btnRationTabs_ClearAll.Click
        With clbRationTabs
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Checks every report; the next handler clears them all.
    ''' </summary>
    Private Sub btnReports_SelectAll_Click(sender As Object, e As System.EventArgs) Handles btnReports_SelectAll.Click
        With clbReports
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, True)
            Next
        End With
    End Sub

    Private Sub btnReports_ClearAll_Click(sender As Object, e As System.EventArgs) Handles btnReports_ClearAll.Click
        With clbReports
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Fills lstROTs with the names in Settings.ROTs, in list order, and enables Remove only when
    ''' there is at least one template. It then refreshes the default combo boxes.
    ''' </summary>
    Private Sub SetUp_ROTs()
        Dim ROTs As New List(Of clsRationOutputTemplate)
        Dim ROTSFiles As ReadOnlyCollection(Of String)
        Dim ROTsPath As String = RO_Templates_Folder_Path.Replace("\\", "\")
        ' Each top-level file with the ration output template extension in the templates folder is
        ' passed to Load_Ration_Outputs_Template; subfolders are not searched.
        ROTSFiles = My.Computer.FileSystem.GetFiles(RO_Templates_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_ro_template")
        For Each f As String In ROTSFiles
            ROTs.Add(Load_Ration_Outputs_Template(f))
        Next

        With Settings
            'Populate ROT List on Ration Tab
            lstROTs.Items.Clear()
            ' An empty list leaves the box empty and Remove disabled.
            If .ROTs.Count > 0 Then
                For i As Integer = 0 To .ROTs.Count - 1
                    lstROTs.Items.Add(.ROTs(i).Name)
                Next

                btnRemove_ROT.Enabled = True
            Else
                btnRemove_ROT.Enabled = False
            End If
        End With

        ' This must run after Settings.ROTs is settled, because the combos are filled from it.
        SetUp_Default_ROTs()
    End Sub

    ''' <summary>
    ''' Rebuilds the six default-template combo boxes from Settings.ROTs and selects the stored
    ''' default in each one. Index 0 in every combo is the localized default entry, and template i
    ''' sits at index i + 1. A stored name that matches no template is reset to the default entry in
    ''' Settings as well as on screen.
    ''' </summary>
    Private Sub SetUp_Default_ROTs()
        cbo_LDC_Default_RO_Template.Items.Clear()
        cbo_LBC_Default_RO_Template.Items.Clear()
        cbo_DC_Default_RO_Template.Items.Clear()
        cbo_RH_Default_RO_Template.Items.Clear()
        cbo_GF_Default_RO_Template.Items.Clear()
        cbo_DP_Default_RO_Template.Items.Clear()

        ' Adding the default entry first creates the one-place offset used when selecting by
        ' template index below.
        cbo_LDC_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_LBC_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_DC_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_RH_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_GF_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_DP_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))

        With Settings
            ' With no templates, each combo holds only the default entry, and any stored default
            ' naming a template falls back to the default entry below.
            If .ROTs.Count >= 0 Then
                'Populate Default ROT ComboBoxes on Ration Lab Tab
                Dim Selected_ROT As Integer

                For i As Integer = 0 To .ROTs.Count - 1
                    cbo_LDC_Default_RO_Template.Items.Add(.ROTs(i).Name)
                    cbo_LBC_Default_RO_Template.Items.Add(.ROTs(i).Name)
                    cbo_DC_Default_RO_Template.Items.Add(.ROTs(i).Name)
                    cbo_RH_Default_RO_Template.Items.Add(.ROTs(i).Name)
                    cbo_GF_Default_RO_Template.Items.Add(.ROTs(i).Name)
                    cbo_DP_Default_RO_Template.Items.Add(.ROTs(i).Name)
                Next

                ' For example, with templates A, B and C and a stored LDC default of "B", the
                ' search stops at i = 1 and the combo selects index 2. A stored "Z" leaves
                ' Selected_ROT at -1, so the setting is reset and index 0 is chosen. Names are
                ' compared whole, and the first match wins.
                If .LDC_Default_RO_Template <> RM.GetString("JALNENEX Default") Then
                    ' Selected_ROT is reset before each search because the same variable serves
                    ' all six combos. Without the reset, an earlier combo's match would carry over
                    ' when this search finds nothing.
                    Selected_ROT = -1

                    For i As Integer = 0 To .ROTs.Count - 1
                        If .ROTs(i).Name = .LDC_Default_RO_Template Then
                            Selected_ROT = i
                            Exit For
                        End If
                    Next

                    If Selected_ROT >= 0 Then
                        ' Setting SelectedIndex raises the combo's SelectedIndexChanged handler,
                        ' which writes the selection back into Settings.
                        cbo_LDC_Default_RO_Template.SelectedIndex = Selected_ROT + 1
                    Else
                        .LDC_Default_RO_Template = RM.GetString("JALNENEX Default")
                        cbo_LDC_Default_RO_Template.SelectedIndex = 0
                    End If
                Else
                    cbo_LDC_Default_RO_Template.SelectedIndex = 0
                End If

                ' The LBC, DC, RH, GF and DP blocks below repeat the LDC steps, each on its own
                ' setting and combo.
                If .LBC_Default_RO_Template <> RM.GetString("JALNENEX Default") Then
                    Selected_ROT = -1

                    For i As Integer = 0 To .ROTs.Count - 1
                        If .ROTs(i).Name = .LBC_Default_RO_Template Then
                            Selected_ROT = i
                            Exit For
                        End If
                    Next

                    If Selected_ROT >= 0 Then
                        cbo_LBC_Default_RO_Template.SelectedIndex = Selected_ROT + 1
                    Else
                        .LBC_Default_RO_Template = RM.GetString("JALNENEX Default")
                        cbo_LBC_Default_RO_Template.SelectedIndex = 0
                    End If
                Else
                    cbo_LBC_Default_RO_Template.SelectedIndex = 0
                End If

                If .DC_Default_RO_Template <> RM.GetString("JALNENEX Default") Then
                    Selected_ROT = -1

                    For i As Integer = 0 To .ROTs.Count - 1
                        If .ROTs(i).Name = .DC_Default_RO_Template Then
                            Selected_ROT = i
                            Exit For
                        End If
                    Next

                    If Selected_ROT >= 0 Then
                        cbo_DC_Default_RO_Template.SelectedIndex = Selected_ROT + 1
                    Else
                        .DC_Default_RO_Template = RM.GetString("JALNENEX Default")
                        cbo_DC_Default_RO_Template.SelectedIndex = 0
                    End If
                Else
                    cbo_DC_Default_RO_Template.SelectedIndex = 0
                End If

                If .RH_Default_RO_Template <> RM.GetString("JALNENEX Default") Then
                    Selected_ROT = -1

                    For i As Integer = 0 To .ROTs.Count - 1
                        If .ROTs(i).Name = .RH_Default_RO_Template Then
                            Selected_ROT = i
                            Exit For
                        End If
                    Next

                    If Selected_ROT >= 0 Then
                        cbo_RH_Default_RO_Template.SelectedIndex = Selected_ROT + 1
                    Else
                        .RH_Default_RO_Template = RM.GetString("JALNENEX Default")
                        cbo_RH_Default_RO_Template.SelectedIndex = 0
                    End If
                Else
                    cbo_RH_Default_RO_Template.SelectedIndex = 0
                End If

                If .GF_Default_RO_Template <> RM.GetString("JALNENEX Default") Then
                    Selected_ROT = -1

                    For i As Integer = 0 To .ROTs.Count - 1
                        If .ROTs(i).Name = .GF_Default_RO_Template Then
                            Selected_ROT = i
                            Exit For
                        End If
                    Next

                    If Selected_ROT >= 0 Then
                        cbo_GF_Default_RO_Template.SelectedIndex = Selected_ROT + 1
                    Else
                        .GF_Default_RO_Template = RM.GetString("JALNENEX Default")
                        cbo_GF_Default_RO_Template.SelectedIndex = 0
                    End If
                Else
                    cbo_GF_Default_RO_Template.SelectedIndex = 0
                End If

                If .DP_Default_RO_Template <> RM.GetString("JALNENEX Default") Then
                    Selected_ROT = -1

                    For i As Integer = 0 To .ROTs.Count - 1
                        If .ROTs(i).Name = .DP_Default_RO_Template Then
                            Selected_ROT = i
                            Exit For
                        End If
                    Next

                    If Selected_ROT >= 0 Then
                        cbo_DP_Default_RO_Template.SelectedIndex = Selected_ROT + 1
                    Else
                        .DP_Default_RO_Template = RM.GetString("JALNENEX Default")
                        cbo_DP_Default_RO_Template.SelectedIndex = 0
                    End If
                Else
                    cbo_DP_Default_RO_Template.SelectedIndex = 0
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Imports one ration output template file chosen by the user into Settings.ROTs. It rejects
    ''' the file when a template with the same name is already there, then refreshes the list box
    ''' and the default combos.
    ''' </summary>
    Private Sub btnAdd_ROT_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd_ROT.Click
        Dim BACKUPFilePath As String
        Dim Duplicate_ROT As Boolean = False

        With MainForm.OpenFileDialog
            .Title = "Import JALNENEX.Cattle.Professional Ration Output Template File"
            .InitialDirectory = RO_Templates_Folder_Path
            .Filter = "JALNENEX.Cattle.Professional Ration Output Template File|*.jalnenex_ro_template"
            .FileName = ""
            ' Any dialog result other than Cancel is taken as a chosen file; Cancel leaves before
            ' anything changes.
            If Not .ShowDialog() = DialogResult.Cancel Then
                BACKUPFilePath = .FileName
            Else
                Exit Sub
            End If
        End With

        Try
            Dim temp_ROT As clsRationOutputTemplate = Load_Ration_Outputs_Template(BACKUPFilePath)
            ' A Nothing result adds nothing and shows no message. Duplicate_ROT stays False, so
            ' the list is rebuilt unchanged and the combos are refreshed.
            If IsNothing(temp_ROT) Then
            Else
                With Settings
                    ' Names are the uniqueness key, because the remove handler and the default
                    ' combos both find templates by their first name match.
                    If .ROTs.Count > 0 Then
                        For I As Integer = 0 To .ROTs.Count - 1
                            If .ROTs(I).Name = temp_ROT.Name Then
                                Duplicate_ROT = True
                                Exit For
                            End If
                        Next
                        If Not Duplicate_ROT Then
                            .ROTs.Add(temp_ROT)
                        End If
                    Else
                        'First Ration Output Template, so just add it
                        .ROTs.Add(temp_ROT)
                    End If
                End With
            End If

            If Not Duplicate_ROT Then
                With Settings
                    'Populate ROT List on Ration Tab
                    lstROTs.Items.Clear()
                    If .ROTs.Count > 0 Then
                        For i As Integer = 0 To .ROTs.Count - 1
                            lstROTs.Items.Add(.ROTs(i).Name)
                        Next

                        btnRemove_ROT.Enabled = True
                    Else
                        btnRemove_ROT.Enabled = False
                    End If
                End With
            Else
                ' Nothing is added in this case, but the default combos are still rebuilt below.
                MsgBox("A copy of this Ration Output Template has already been added to this Settings File.", MsgBoxStyle.Information, "Ration Output Template Already Added")
            End If
        Catch ex As Exception
            ' Any exception from loading or updating lands here. Exit Sub skips the combo refresh,
            ' so the combos keep their current contents.
            MsgBox("Error loading file." & vbCrLf & vbCrLf & "Either the file is not a valid JALNENEX.Cattle.Professional Ration Output Template file or it is corrupted." & vbCrLf & "Please contact your lab or JALNENEX for further assistance.", MsgBoxStyle.Information, "Error Loading Ration Output Template File")
            Exit Sub
        End Try

        ' The rebuild makes a newly added template appear in each default combo, and each combo's
        ' selection is restored from Settings.
        SetUp_Default_ROTs()
    End Sub

    ''' <summary>
    ''' Removes the template selected in lstROTs from Settings.ROTs after the user confirms, then
    ''' rebuilds the list and the default combos.
    ''' </summary>
    Private Sub btnRemove_ROT_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove_ROT.Click
        Dim Answer As MsgBoxResult
        ' SelectedIndex is -1 when nothing is selected; that case goes to the message at the end.
        Dim ROT As Integer = lstROTs.SelectedIndex
        Dim ROT_Name As String = CType(lstROTs.SelectedItem, String)

        If ROT >= 0 Then
            Answer = MsgBox("Are you sure you wish to remove this Ration Output Template: '" & ROT_Name & "'?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Confirm Ration Output Template Removal")
            If Answer = MsgBoxResult.Cancel Then
                Exit Sub
            End If

            With Settings
                If .ROTs.Count > 0 Then
                    ' The Settings entry is found by name, not by list index. With unique names,
                    ' as the add handler keeps them, this finds the template the user selected.
                    Dim ROTtbmdx As Integer = -1
                    For i As Integer = 0 To .ROTs.Count - 1
                        If .ROTs(i).Name = ROT_Name Then
                            ROTtbmdx = i
                            Exit For
                        End If
                    Next

                    ' If no entry has that name, nothing is removed and the list is left as it
                    ' was.
                    If ROTtbmdx >= 0 Then
                        .ROTs.RemoveAt(ROTtbmdx)
                        'Repopulate ROT List on Ration Tab
                        lstROTs.Items.Clear()
                        If .ROTs.Count > 0 Then
                            For i As Integer = 0 To .ROTs.Count - 1
                                lstROTs.Items.Add(.ROTs(i).Name)
                            Next

                            btnRemove_ROT.Enabled = True
                        Else
                            btnRemove_ROT.Enabled = False
                        End If
                    End If
                End If
            End With

        Else
            MsgBox("No Ration Ouptut Template is selected.  Please select the one you wish to remove and try again.", MsgBoxStyle.Information, "No Ration Output Template Selected")
            Exit Sub
        End If

        ' A combo whose stored default named the removed template finds no match in
        ' SetUp_Default_ROTs and falls back to the default entry.
        SetUp_Default_ROTs()
    End Sub

    ''' <summary>
    ''' Index 0 is the default entry, so the fixed key is stored instead of the combo text; any
    ''' other index stores the template name shown. This also runs whenever SetUp_Default_ROTs sets
    ''' the selection.
    ''' </summary>
    Private Sub cbo_LDC_Default_RO_Template_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_LDC_Default_RO_Template.SelectedIndexChanged
        If cbo_LDC_Default_RO_Template.SelectedIndex = 0 Then
            Settings.LDC_Default_RO_Template = "JALNENEX Default"
        Else
            Settings.LDC_Default_RO_Template = cbo_LDC_Default_RO_Template.Text
        End If
    End Sub

    ''' <summary>
    ''' Same index-to-setting mapping for the LBC combo.
    ''' </summary>
    Private Sub cbo_LBC_Default_RO_Template_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_LBC_Default_RO_Template.SelectedIndexChanged
        If cbo_LBC_Default_RO_Template.SelectedIndex = 0 Then
            Settings.LBC_Default_RO_Template = "JALNENEX Default"
        Else
            Settings.LBC_Default_RO_Template = cbo_LBC_Default_RO_Template.Text
        End If
    End Sub

    ''' <summary>
    ''' Same mapping for the DC combo.
    ''' </summary>
    Private Sub cbo_DC_Default_RO_Template_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_DC_Default_RO_Template.SelectedIndexChanged
        If cbo_DC_Default_RO_Template.SelectedIndex = 0 Then
            Settings.DC_Default_RO_Template = "JALNENEX Default"
        Else
            Settings.DC_Default_RO_Template = cbo_DC_Default_RO_Template.Text
        End If
    End Sub

    ''' <summary>
    ''' Same mapping for the RH combo.
    ''' </summary>
    Private Sub cbo_RH_Default_RO_Template_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_RH_Default_RO_Template.SelectedIndexChanged
        If cbo_RH_Default_RO_Template.SelectedIndex = 0 Then
            Settings.RH_Default_RO_Template = "JALNENEX Default"
        Else
            Settings.RH_Default_RO_Template = cbo_RH_Default_RO_Template.Text
        End If
    End Sub

    ''' <summary>
    ''' Same mapping for the GF combo.
    ''' </summary>
    Private Sub cbo_GF_Default_RO_Template_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_GF_Default_RO_Template.SelectedIndexChanged
        If cbo_GF_Default_RO_Template.SelectedIndex = 0 Then
            Settings.GF_Default_RO_Template = "JALNENEX Default"
        Else
            Settings.GF_Default_RO_Template = cbo_GF_Default_RO_Template.Text
        End If
    End Sub

    ''' <summary>
    ''' Same mapping for the DP combo.
    ''' </summary>
    Private Sub cbo_DP_Default_RO_Template_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_DP_Default_RO_Template.SelectedIndexChanged
        If cbo_DP_Default_RO_Template.SelectedIndex = 0 Then
            Settings.DP_Default_RO_Template = "JALNENEX Default"
        Else
            Settings.DP_Default_RO_Template = cbo_DP_Default_RO_Template.Text
        End If
    End Sub

    ''' <summary>
    ''' Refreshes both monthly template lists. The two calls touch separate Settings lists and
    ''' controls, so their order does not matter.
    ''' </summary>
    Private Sub SetUp_ENV_ACT_Templates()
        SetUp_ENV_Templates()
        SetUp_ACT_Templates()
    End Sub

    ''' <summary>
    ''' Lists Settings.ENV_Templates by name in lstENV_Templates and enables Remove only when that
    ''' list is not empty.
    ''' </summary>
    Private Sub SetUp_ENV_Templates()
        Dim ENV_Templates As New List(Of clsMonthly_ENV_Template)
        Dim ENV_Template_Files As ReadOnlyCollection(Of String)
        Dim ROTsPath As String = RO_Templates_Folder_Path.Replace("\\", "\")
        ' Environmental template files are looked for in the monthly templates folder, top level
        ' only, and each one is passed to Load_Monthly_Environmental_Template.
        ENV_Template_Files = My.Computer.FileSystem.GetFiles(Monthly_Templates_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_env_template")
        For Each f As String In ENV_Template_Files
            ENV_Templates.Add(Load_Monthly_Environmental_Template(f))
        Next

        With Settings
            'Populate ENV_Template List on ENV_ACT Tab
            lstENV_Templates.Items.Clear()
            If .ENV_Templates.Count > 0 Then
                For i As Integer = 0 To .ENV_Templates.Count - 1
                    lstENV_Templates.Items.Add(.ENV_Templates(i).Name)
                Next

                btnRemove_ENV_Template.Enabled = True
            Else
                btnRemove_ENV_Template.Enabled = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Imports an environmental template file chosen by the user into Settings.ENV_Templates,
    ''' refusing a name that is already present. Unlike the ration output import, there are no
    ''' default combos to refresh afterwards.
    ''' </summary>
    Private Sub btnAdd_ENV_Template_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd_ENV_Template.Click
        Dim BACKUPFilePath As String
        Dim Duplicate_ENV_Template As Boolean = False

        With MainForm.OpenFileDialog
            .Title = "Import JALNENEX.Cattle.Professional Environmental Template File"
            .InitialDirectory = Monthly_Templates_Folder_Path
            .Filter = "JALNENEX.Cattle.Professional Environmental Template File|*.jalnenex_env_template"
            .FileName = ""
            ' Cancelling the file dialog leaves before anything is loaded.
            If Not .ShowDialog() = DialogResult.Cancel Then
                BACKUPFilePath = .FileName
            Else
                Exit Sub
            End If
        End With

        Try
            Dim temp_ENV_Template As clsMonthly_ENV_Template = Load_Monthly_Environmental_Template(BACKUPFilePath)
            ' A Nothing result adds nothing and shows no message; the list is simply rebuilt
            ' unchanged.
            If IsNothing(temp_ENV_Template) Then
            Else
                With Settings
                    If .ENV_Templates.Count > 0 Then
                        For I As Integer = 0 To .ENV_Templates.Count - 1
                            If .ENV_Templates(I).Name = temp_ENV_Template.Name Then
                                Duplicate_ENV_Template = True
                                Exit For
                            End If
                        Next
                        If Not Duplicate_ENV_Template Then
                            .ENV_Templates.Add(temp_ENV_Template)
                        End If
                    Else
                        'First Environmental Template, so just add it
                        .ENV_Templates.Add(temp_ENV_Template)
                    End If
                End With
            End If

            If Not Duplicate_ENV_Template Then
                With Settings
                    'Populate ENV_Template List on ENV_ACT Tab
                    lstENV_Templates.Items.Clear()
                    If .ENV_Templates.Count > 0 Then
                        For i As Integer = 0 To .ENV_Templates.Count - 1
                            lstENV_Templates.Items.Add(.ENV_Templates(i).Name)
                        Next

                        btnRemove_ENV_Template.Enabled = True
                    Else
                        btnRemove_ENV_Template.Enabled = False
                    End If
                End With
            Else
                ' The existing entry with that name is kept, and the newly loaded template is not
                ' added.
                MsgBox("A copy of this Environmental Template has already been added to this Settings File.", MsgBoxStyle.Information, "Environmental Template Already Added")
            End If
        Catch ex As Exception
            ' Any exception while loading the file or updating the list ends here with a message,
            ' and Settings keeps whatever was added before the failure.
            MsgBox("Error loading file." & vbCrLf & vbCrLf & "Either the file is not a valid JALNENEX.Cattle.Professional Environmental Template file or it is corrupted." & vbCrLf & "Please contact your lab or JALNENEX for further assistance.", MsgBoxStyle.Information, "Error Loading Environmental Template File")
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected environmental template after confirmation. It finds the Settings entry
    ''' by name, as the ration output remove handler does.
    ''' </summary>
    Private Sub btnRemove_ENV_Template_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove_ENV_Template.Click
        Dim Answer As MsgBoxResult
        Dim ENV_Template As Integer = lstENV_Templates.SelectedIndex
        Dim ENV_Template_Name As String = CType(lstENV_Templates.SelectedItem, String)

        If ENV_Template >= 0 Then
            Answer = MsgBox("Are you sure you wish to remove this Environmental Template: '" & ENV_Template_Name & "'?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Confirm Environmental Template Removal")
            ' Cancelling the confirmation leaves both Settings and the list untouched.
            If Answer = MsgBoxResult.Cancel Then
                Exit Sub
            End If

            With Settings
                If .ENV_Templates.Count > 0 Then
                    Dim ENV_Template_Idx As Integer = -1
                    For i As Integer = 0 To .ENV_Templates.Count - 1
                        If .ENV_Templates(i).Name = ENV_Template_Name Then
                            ENV_Template_Idx = i
                            Exit For
                        End If
                    Next

                    ' If no entry has that name, nothing changes and no message is shown.
                    If ENV_Template_Idx >= 0 Then
                        .ENV_Templates.RemoveAt(ENV_Template_Idx)
                        'Repopulate ENV_Template List on ENV_ACT Screen
                        lstENV_Templates.Items.Clear()
                        If .ENV_Templates.Count > 0 Then
                            For i As Integer = 0 To .ENV_Templates.Count - 1
                                lstENV_Templates.Items.Add(.ENV_Templates(i).Name)
                            Next

                            btnRemove_ENV_Template.Enabled = True
                        Else
                            btnRemove_ENV_Template.Enabled = False
                        End If
                    End If
                End If
            End With
        Else
            ' This is reached only when nothing is selected in lstENV_Templates.
            MsgBox("No Environmental Template is selected.  Please select the one you wish to remove and try again.", MsgBoxStyle.Information, "No Environmental Template Selected")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Works like SetUp_ENV_Templates but for activity templates, filling lstACT_Templates from
    ''' Settings.ACT_Templates.
    ''' </summary>
    Private Sub SetUp_ACT_Templates()
        Dim ACT_Templates As New List(Of clsMonthly_ACT_Template)
        Dim ACT_Template_Files As ReadOnlyCollection(Of String)
        Dim ROTsPath As String = RO_Templates_Folder_Path.Replace("\\", "\")
        ' Activity files share the monthly templates folder with environmental ones; the extension
        ' filter keeps the two kinds apart.
        ACT_Template_Files = My.Computer.FileSystem.GetFiles(Monthly_Templates_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_act_template")
        For Each f As String In ACT_Template_Files
            ACT_Templates.Add(Load_Monthly_Activity_Template(f))
        Next

        With Settings
            'Populate ACT_Template List on ENV_ACT Tab
            lstACT_Templates.Items.Clear()
            If .ACT_Templates.Count > 0 Then
                For i As Integer = 0 To .ACT_Templates.Count - 1
                    lstACT_Templates.Items.Add(.ACT_Templates(i).Name)
                Next

                ' Remove is enabled only when there is at least one activity template to remove.
                btnRemove_ACT_Template.Enabled = True
            Else
                btnRemove_ACT_Template.Enabled = False
            End If
        End With
    End Sub

End Class

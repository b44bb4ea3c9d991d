' Handlers that manage mix output templates and set up the mix analysis report. The template
' handlers open the designer, save the current mix's visible outputs as a named template, or apply
' a stored template to the mix. All of them work against the shared MO_Templates list and rebuild
' the template list afterwards with SetUp_MixOutputTemplatesList. SetUp_Mix_Analysis_Report raises
' SettingUp while it fills the report controls from My.Settings and the loaded mix, then lowers it
' and calls Generate_Report_MA, which reads those controls back to render the report.
Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "    Mix Outputs Code"

    Public Sub tsmManageMOTemplates_Click(sender As Object, e As EventArgs)
        ' A zero width means no designer size has been saved yet, so a 1000x625 default is placed
        ' 10 pixels below the main toolbar and persisted before the designer opens.
        If My.Settings.MO_Template_Designer_Screen_Size.Width = 0 Then
            My.Settings.MO_Template_Designer_Screen_Size = New Size(1000, 625)
            My.Settings.MO_Template_Designer_Screen_Location = New Point(10, MainForm.Toolbar.Top + MainForm.Toolbar.Height + 10)
            My.Settings.Save()
        End If

        Dim frmMixOutputTemplateDesigner1 As New frmMixOutputTemplateDesigner
        frmMixOutputTemplateDesigner1.ShowDialog()

        ' Rebuilt after the modal designer closes so the list reflects any changes made there.
        SetUp_MixOutputTemplatesList()
    End Sub
    Public Sub tsmCreateMOTemplate_Click(sender As Object, e As EventArgs)
        Dim TemplateName As String
        TemplateName = ""
        Dim GotAName As Boolean = False
        Dim Template_Exists As Boolean = False
        ' Only an invalid name makes the loop ask again; a blank entry or declining an overwrite
        ' leaves the handler entirely.
        Do Until GotAName
            TemplateName = InputBox(RM.GetString("Enter the name for the new template."),
                                 RM.GetString("Create Mix Outputs Template"))
            ' InputBox returns an empty string on Cancel, so cancelling and blank input both exit
            ' without creating anything.
            If Trim(TemplateName) = "" Then
                Exit Sub
            Else
                Dim Result As String = Check_FileName_Validity(TemplateName)
                If Result = "OK" Then
                    If MO_Templates.Count > 0 Then
                        For Each MOT As clsMixOutputTemplate In MO_Templates
                            ' The match ignores case, so entering "Grower" finds an existing
                            ' "grower" and prompts for an overwrite.
                            If String.Equals(MOT.Name, TemplateName, StringComparison.OrdinalIgnoreCase) Then
                                Dim Response = MsgBox(RM.GetString("A template with this name already exists.") & "  " &
                                                      RM.GetString("Do you wish to overwrite it?"),
                                                      MsgBoxStyle.Question Or MsgBoxStyle.YesNo,
                                                      RM.GetString("Overwrite Template?"))
                                If Response = MsgBoxResult.No Then
                                    GotAName = False
                                    Exit Sub
                                Else
                                    Template_Exists = True
                                    GotAName = True
                                    Exit For
                                End If
                            End If
                        Next
                        ' Reached with Template_Exists still False only when no existing name
                        ' matched.
                        If Not Template_Exists Then
                            GotAName = True
                        End If
                    Else
                        GotAName = True
                    End If
                Else
                    MsgBox(RM.GetString("The name you entered is invalid.") & "  " &
                           RM.GetString("Please try again."),
                           MsgBoxStyle.Information,
                           RM.GetString("Invalid Template Name"))
                End If
            End If
        Loop
        If GotAName Then
            Dim Template As New clsMixOutputTemplate(TemplateName, MO_Template_Version)
            ' Only visible outputs go into the template, each as a new MixOutput built from the
            ' mix's own output.
            For i As Integer = 0 To Mix.MixOutputs.Count - 1
                If Mix.MixOutputs.Item(i).Visible Then
                    Template.Add_MO(New Cattle_Class_Library.MixOutput(Mix.MixOutputs.Item(i)))
                End If
            Next
            ' Templates are reloaded after saving so MO_Templates holds the new entry before the
            ' list is rebuilt from it.
            Save_Mix_Outputs_Template(Template)
            Load_Mix_Output_Templates()
            SetUp_MixOutputTemplatesList()
        End If
    End Sub
    Public Sub tsmApplyMOTemplate_Click(sender As Object, e As EventArgs)
        Dim TemplateName As String
        Dim Index As Integer = -1
        ' The template name travels in the Tag of whichever control raised the event, and any
        ' sender that is not a ToolStripMenuItem is cast to a DotNetBar ButtonItem.
        If TypeOf sender Is ToolStripMenuItem Then
            TemplateName = CStr(CType(sender, ToolStripMenuItem).Tag)
        Else
            TemplateName = CStr(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag)
        End If
        Dim Add_MOs As Boolean
        ' A "^&*!!!" marker in the tag sets Add_MOs to False and is stripped before lookup, e.g.
        ' "Dairy^&*!!!" becomes "Dairy".
        If TemplateName.Contains("^&*!!!") Then
            Add_MOs = False
            TemplateName = TemplateName.Replace("^&*!!!", "")
        Else
            Add_MOs = True
        End If
        If MO_Templates.Count > 0 Then
            For i As Integer = 0 To MO_Templates.Count - 1
                ' Unlike the creation check, this comparison is case-sensitive.
                If MO_Templates.Item(i).Name = TemplateName Then
                    Index = i
                    Exit For
                End If
            Next
        End If
        ' If no template has that name, nothing happens; otherwise the updated outputs are written
        ' to the farm database and the outputs display and tab size are refreshed.
        If Index >= 0 Then
            Apply_Mix_Output_Template(Mix, MO_Templates.Item(Index), Add_MOs)
            FarmDB_Set_Mix_Outputs(Mix, Mix.MixOutputs)
            SetUp_Mix_Outputs()
            Size_Mix_Tab(False)
        End If
    End Sub

#End Region

#Region "Mix Analysis Report"

    Public Sub SetUp_Mix_Analysis_Report()
        SettingUp = True

        ' The constituent feeds option is available only when Display_Formula is on.
        If Display_Formula Then
            chkCF_MA.Checked = My.Settings.CompAnalysisRep_Show_ConstituentFeeds
            chkCF_MA.Enabled = True
        Else
            chkCF_MA.Checked = False
            chkCF_MA.Enabled = False
        End If

        chkShowSourceIDs_MA.Checked = My.Settings.CompAnalysisRep_Show_SourceIDs

        cboSortBy_MA.SelectedIndex = My.Settings.CompAnalysisRep_SortBy
        cboOrder_MA.SelectedIndex = My.Settings.CompAnalysisRep_OrderBy
        ' Sort and order enabling follows the saved setting, not chkCF_MA's current state.
        If My.Settings.CompAnalysisRep_Show_ConstituentFeeds Then
            cboSortBy_MA.Enabled = True
            cboOrder_MA.Enabled = True
        Else
            cboSortBy_MA.Enabled = False
            cboOrder_MA.Enabled = False
        End If

        ' Default as-fed amount: 1000 for metric, 2000 otherwise.
        If My.Settings.Metric Then
            nudAFAmt_MA.Value = 1000
        Else
            nudAFAmt_MA.Value = 2000
        End If
        nudAFAmt_MA.DecimalPlaces = My.Settings.CompAnalysisRep_Num_Decimals
        nudNumDecPlaces_MA.Value = My.Settings.CompAnalysisRep_Num_Decimals
        ' The minimum is one unit in the last shown decimal, e.g. 3 places gives 0.001; counts
        ' outside 0 to 8 leave the minimum unchanged.
        Select Case nudAFAmt_MA.DecimalPlaces
            Case 0
                nudAFAmt_MA.Minimum = 1
            Case 1
                nudAFAmt_MA.Minimum = 0.1D
            Case 2
                nudAFAmt_MA.Minimum = 0.01D
            Case 3
                nudAFAmt_MA.Minimum = 0.001D
            Case 4
                nudAFAmt_MA.Minimum = 0.0001D
            Case 5
                nudAFAmt_MA.Minimum = 0.00001D
            Case 6
                nudAFAmt_MA.Minimum = 0.000001D
            Case 7
                nudAFAmt_MA.Minimum = 0.0000001D
            Case 8
                nudAFAmt_MA.Minimum = 0.00000001D
        End Select
        chkConstFeedCost_MA.Checked = My.Settings.CompAnalysisRep_Show_Feed_Costs
        chkWA_MA.Checked = My.Settings.CompAnalysisRep_Show_Nutrient_WAs
        chkExclude_Zero_Inclusion_Feeds_MA.Checked = My.Settings.Mix_Reports_Exclude_Zero_Inclusion_Feeds
        ' With no mix loaded, the method returns here before the notes and the report, and
        ' SettingUp is not cleared.
        If IsNothing(Mix) Then Exit Sub
        Dim Notes As String
        ' An empty ID means the mix has no Farm entry to read notes from.
        Select Case Mix.ID
            Case ""
                Notes = ""
                txtNotes_MA.Enabled = False
            Case Else
                Notes = Farm(Mix.ID).Notes
                txtNotes_MA.Enabled = True
        End Select
        txtNotes_MA.Text = Notes
        ' Both note buttons start disabled because the note text has just been loaded.
        btnSaveNote_MA.Enabled = False
        btnCancelNote_MA.Enabled = False
        ' The note box's final Enabled state depends only on Padlocked, overriding the choice made
        ' from the ID.
        If Not Padlocked Then
            txtNotes_MA.Enabled = True
        Else
            txtNotes_MA.Enabled = False
        End If

        SettingUp = False

        Generate_Report_MA()

    End Sub
    Public Sub Generate_Report_MA()
        PrintPreview_MA.NavigationPanelVisible = False
        ' Feed costs and zero-inclusion exclusion come from My.Settings rather than their
        ' checkboxes, and the decimal places come from nudNumDecPlaces_MA.
        Show_Mix_Analysis_Report(Mix, nudNumDecPlaces_MA.Value,
                           chkShowSourceIDs_MA.Checked,
                           My.Settings.CompAnalysisRep_Show_Feed_Costs,
                           nudAFAmt_MA.Value,
                           cboSortBy_MA.Text,
                           cboOrder_MA.Text,
                           chkCF_MA.Checked,
                           chkWA_MA.Checked,
                           chkMixNotes_MA.Checked,
                           My.Settings.Mix_Reports_Exclude_Zero_Inclusion_Feeds)
    End Sub

#End Region

End Class

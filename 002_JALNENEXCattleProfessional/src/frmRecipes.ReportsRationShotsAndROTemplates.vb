' Handles the recipe form's events for reports, ration shots, ration outputs and the optimizer
' toolbar. Most handlers change controls or saved settings and then call a shared rebuild routine
' such as SetUp_Report, SetUp_RationShots or SetUp_Output. Selections for the standard reports are
' kept twice, as list checks and as saved settings flags, and SettingUp is held True while both
' are changed in bulk. To remove a ration shot, a grid cell click stores the clicked column in a
' shared menu item's Tag, and that item's click handler reads it back. Ration output templates are
' built from workingC's visible outputs, saved, reloaded into RO_Templates, and applied to
' workingC and each ration shot.
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Excel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports MathNet.Numerics
Imports DevComponents.DotNetBar
Imports C1.C1Preview

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form



#Region "Reports"

    ''' <summary>
    ''' Checks every entry in the standard report list and sets the matching saved flags, so the
    ''' choice persists between sessions. SetUp_Report then runs once, after the bulk change.
    ''' </summary>
    Private Sub btnSelectAll_Reports_Click(sender As Object, e As EventArgs) Handles btnSelectAll_Reports.Click

        ' SettingUp stays True across the loop and the settings writes, and is cleared just before
        ' the single SetUp_Report call.
        SettingUp = True
        For i As Integer = 0 To clbReports.Items.Count - 1
            clbReports.SetItemChecked(i, True)
        Next
        My.Settings.OPS_Report_Selected = True
        My.Settings.Diet_Summary_Report_Selected = True
        My.Settings.QCs_Summary_Report_Selected = True
        My.Settings.Ration_Results_Selected = True
        My.Settings.Ration_Report_Selected = True
        My.Settings.CNCPS_Report_Selected = True
        My.Settings.MinVit_Report_Selected = True
        My.Settings.AAs_Report_Selected = True
        My.Settings.FAs_Report_Selected = True
        My.Settings.Additives_Report_Selected = True
        My.Settings.Mycotoxins_Report_Selected = True
        My.Settings.Met_E_and_P_Report_Selected = True
        My.Settings.Mass_Balance_Report_Selected = True
        My.Settings.Simple_Recipe_Report_Selected = True
        My.Settings.Summary_Results_Report_v1_Selected = True
        My.Settings.Advanced_Rumen_Values_Report_Selected = True

        ' The Feed ME/MP report is selected only for JALNENEX user IDs. Select All clears it for
        ' everyone else.
        If Is_JALNENEX_User_ID() Then
            My.Settings.Feed_ME_MP_Report_Selected = True
        Else
            My.Settings.Feed_ME_MP_Report_Selected = False
        End If

        ' Persists all flags at once, so the report choice survives a restart.
        My.Settings.Save()
        SettingUp = False

        SetUp_Report(False)

    End Sub

    ''' <summary>
    ''' Mirrors Select All but clears every entry and flag, including the Feed ME/MP flag, so no
    ''' user keeps that report after a clear.
    ''' </summary>
    Private Sub btnClearAll_Reports_Click(sender As Object, e As EventArgs) Handles btnClearAll_Reports.Click

        SettingUp = True
        For i As Integer = 0 To clbReports.Items.Count - 1
            clbReports.SetItemChecked(i, False)
        Next
        My.Settings.OPS_Report_Selected = False
        My.Settings.Diet_Summary_Report_Selected = False
        My.Settings.QCs_Summary_Report_Selected = False
        My.Settings.Ration_Results_Selected = False
        My.Settings.Ration_Report_Selected = False
        My.Settings.CNCPS_Report_Selected = False
        My.Settings.MinVit_Report_Selected = False
        My.Settings.AAs_Report_Selected = False
        My.Settings.FAs_Report_Selected = False
        My.Settings.Additives_Report_Selected = False
        My.Settings.Mycotoxins_Report_Selected = False
        My.Settings.Met_E_and_P_Report_Selected = False
        My.Settings.Mass_Balance_Report_Selected = False
        My.Settings.Simple_Recipe_Report_Selected = False
        My.Settings.Summary_Results_Report_v1_Selected = False
        My.Settings.Advanced_Rumen_Values_Report_Selected = False
        My.Settings.Feed_ME_MP_Report_Selected = False
        My.Settings.Save()
        SettingUp = False

        SetUp_Report(False)

    End Sub

    ''' <summary>
    ''' Custom report checks are not written to My.Settings here; their initial state comes from
    ''' each clsCustomReport's Selected value when the list is rebuilt.
    ''' </summary>
    Private Sub btnSelectAll_CustomReports_Click(sender As Object, e As EventArgs) Handles btnSelectAll_CustomReports.Click

        SettingUp = True
        For i As Integer = 0 To clbCustomReports.Items.Count - 1
            clbCustomReports.SetItemChecked(i, True)
        Next
        SettingUp = False
        SetUp_Report(False)

    End Sub

    Private Sub btnClearAll_CustomReports_Click(sender As Object, e As EventArgs) Handles btnClearAll_CustomReports.Click

        SettingUp = True
        For i As Integer = 0 To clbCustomReports.Items.Count - 1
            clbCustomReports.SetItemChecked(i, False)
        Next
        SettingUp = False
        SetUp_Report(False)

    End Sub

    ''' <summary>
    ''' Opens the custom report editor and, after it closes, rebuilds CRs and the checked list from
    ''' Get_Custom_Reports, then resizes the tab's layout rows to suit.
    ''' </summary>
    Private Sub btnCustomReports_Click(sender As Object, e As EventArgs) Handles btnCustomReports.Click

        Dim tempCR As New frmCustomReports(workingC)
        tempCR.ShowDialog()

        Dim tempSL As List(Of String) = Get_Custom_Reports()
        ' CRs and clbCustomReports are filled in the same loop, so a report's list index and its
        ' CRs index match.
        CRs = New List(Of clsCustomReport)
        clbCustomReports.Items.Clear()
        ' With custom reports present, the group report list (row 1) shrinks from 100 to 65 to
        ' make room for the custom section in rows 4 to 6.
        If tempSL.Count > 0 Then

            tlpReportsTab.RowStyles(0).Height = 35
            lblGroupReports.Visible = True
            tlpReportsTab.RowStyles(1).Height = 65
            tlpReportsTab.RowStyles(2).Height = 40
            btnSelectAll_Reports.Visible = True
            btnClearAll_Reports.Visible = True
            tlpReportsTab.RowStyles(3).Height = 25
            tlpReportsTab.RowStyles(4).Height = 35
            lblCustomReports.Visible = True
            tlpReportsTab.RowStyles(5).Height = 35
            clbCustomReports.Visible = True
            tlpReportsTab.RowStyles(6).Height = 40
            btnSelectAll_CustomReports.Visible = True
            btnClearAll_CustomReports.Visible = True
            tlpReportsTab.RowStyles(7).Height = 40
            btnCustomReports.Visible = True
            tlpReportsTab.RowStyles(8).Height = 25
            tlpReportsTab.RowStyles(9).Height = 35
            lblFarmReports.Visible = True
            tlpReportsTab.RowStyles(10).Height = 25
            tlpReportsTab.RowStyles(11).Height = 45

            For Each newCR_Name In tempSL
                Dim newCR As clsCustomReport = Get_Custom_Report(newCR_Name)
                CRs.Add(newCR)
                clbCustomReports.Items.Add(newCR_Name, newCR.Selected)
            Next

        Else

            ' With no custom reports, rows 4 to 6 get height 0 and their controls are hidden. The
            ' Custom Reports button in row 7 stays visible so reports can still be created.
            tlpReportsTab.RowStyles(0).Height = 35
            lblGroupReports.Visible = True
            tlpReportsTab.RowStyles(1).Height = 100
            tlpReportsTab.RowStyles(2).Height = 40
            btnSelectAll_Reports.Visible = True
            btnClearAll_Reports.Visible = True
            tlpReportsTab.RowStyles(3).Height = 25
            tlpReportsTab.RowStyles(4).Height = 0
            lblCustomReports.Visible = False
            tlpReportsTab.RowStyles(5).Height = 0
            clbCustomReports.Visible = False
            tlpReportsTab.RowStyles(6).Height = 0
            btnSelectAll_CustomReports.Visible = False
            btnClearAll_CustomReports.Visible = False
            tlpReportsTab.RowStyles(7).Height = 40
            btnCustomReports.Visible = True
            tlpReportsTab.RowStyles(8).Height = 25
            tlpReportsTab.RowStyles(9).Height = 35
            lblFarmReports.Visible = True
            tlpReportsTab.RowStyles(10).Height = 25
            tlpReportsTab.RowStyles(11).Height = 45

        End If

        SetUp_Report(False)

    End Sub

    Private Sub btnMultiGroupReport_Click(sender As Object, e As EventArgs) Handles btnMultiGroupReport.Click

        Show_Multi_Group_Report()

    End Sub

    Private Sub btnGroupRationComparisonReport_Click(sender As Object, e As EventArgs) Handles btnGroupRationComparisonReport.Click

        Show_Group_Ration_Comparison_Report()

    End Sub

    Private Sub btnMultiGroupCustomReport_Click(sender As Object, e As EventArgs) Handles btnMultiGroupCustomReport.Click

        Show_Multi_Group_Custom_Report()

    End Sub

#Region "Context Menus"

    ''' <summary>
    ''' Each context item builds a single report by passing a one-item name list to Create_Report
    ''' for workingC.
    ''' </summary>
    Private Sub con_tsmRationResultsReport_Click(sender As Object, e As EventArgs) Handles con_tsmRationResultsReport.Click

        Create_Report(New List(Of String) From {"Ration Outputs"}, workingC, True)

    End Sub

    Private Sub con_tsmSimpleRecipeReport_Click(sender As Object, e As EventArgs) Handles con_tsmSimpleRecipeReport.Click

        Create_Report(New List(Of String) From {"Simple Recipe Report"}, workingC, True)

    End Sub

    Private Sub con_tsmSumResReport_Click(sender As Object, e As EventArgs) Handles con_tsmSumResReport.Click

        Create_Report(New List(Of String) From {"Version 1 Summary Results"}, workingC, True)

    End Sub

#End Region

#End Region

#Region "Other Screen Options"

    Private Sub chkNavPanel_CheckedChanged(sender As Object, e As EventArgs) Handles chkNavPanel.CheckedChanged

        ' The checkbox value is saved first, and the preview then reads it back from the saved
        ' setting, so the preview and the stored value agree.
        My.Settings.Recipes_Navigation_Panel_Visible = chkNavPanel.Checked
        My.Settings.Save()
        PrintPreview.NavigationPanelVisible = My.Settings.Recipes_Navigation_Panel_Visible

    End Sub

    Private Sub RecipeLabels_Click(sender As Object, e As EventArgs)

        Format_Recipes_Context_Menu()

    End Sub

#End Region

#Region "Spread Functions"

    ''' <summary>
    ''' Prepares the remove menu for a ration shot column. Column index c maps to RationShots(c),
    ''' and that index goes in the shared menu item's Tag for con_tsmRemoveRationShot_Click.
    ''' </summary>
    Private Sub fp_RS_Groups_CellClick(sender As Object, e As CellClickEventArgs) Handles fp_RS_Groups.CellClick

        Dim clickC As Integer = e.Column

        If IsNothing(RationShots) OrElse RationShots.Count = 0 Then Exit Sub
        ' For a column past the last shot, or a row header click, the Tag becomes "-1" and the
        ' grid loses its context menu, so no shot can be targeted.
        If clickC > RationShots.Count - 1 Then
            con_tsmRemoveRationShot.Tag = "-1"
            fp_RS_Groups.ContextMenuStrip = Nothing
            Exit Sub
        End If

        If Not e.RowHeader Then
            con_tsmRemoveRationShot.Tag = clickC
            Dim rsName As String = RationShots(clickC).Name
            con_tsmRemoveRationShot.Text = RM.GetString("Remove Ration Shot") & ":  " & rsName
            fp_RS_Groups.ContextMenuStrip = RemoveRationShotsMenuStrip
        Else
            con_tsmRemoveRationShot.Tag = "-1"
            fp_RS_Groups.ContextMenuStrip = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Same logic as the groups grid, applied to the outputs grid; both grids share one menu item
    ''' and its Tag.
    ''' </summary>
    Private Sub fp_RS_Outputs_CellClick(sender As Object, e As CellClickEventArgs) Handles fp_RS_Outputs.CellClick

        Dim clickC As Integer = e.Column

        If IsNothing(RationShots) OrElse RationShots.Count = 0 Then Exit Sub
        If clickC > RationShots.Count - 1 Then
            con_tsmRemoveRationShot.Tag = "-1"
            fp_RS_Outputs.ContextMenuStrip = Nothing
            Exit Sub
        End If

        If Not e.RowHeader Then
            con_tsmRemoveRationShot.Tag = clickC
            Dim rsName As String = RationShots(clickC).Name
            con_tsmRemoveRationShot.Text = RM.GetString("Remove Ration Shot") & ":  " & rsName
            fp_RS_Outputs.ContextMenuStrip = RemoveRationShotsMenuStrip
        Else
            con_tsmRemoveRationShot.Tag = "-1"
            fp_RS_Outputs.ContextMenuStrip = Nothing
        End If

    End Sub

    Private Sub con_tsmRemoveRationShot_Click(sender As Object, e As EventArgs) Handles con_tsmRemoveRationShot.Click

        ' The Tag holds either the column index or the string "-1", and it is converted to an
        ' Integer here.
        Dim rsIndex As Integer = con_tsmRemoveRationShot.Tag

        Dim rsName As String
        ' If the stored index does not resolve to a shot, the exception is swallowed and nothing
        ' is removed.
        Try
            rsName = RationShots(rsIndex).Name
        Catch ex As Exception
            Exit Sub
        End Try

        ' DefaultButton2 makes Cancel the default choice, because the removal cannot be undone.
        If MsgBox(RM.GetString("Are you sure you want to remove this Ration Shot:") & "  " & rsName & "?" & vbCrLf & vbCrLf & RM.GetString("This action is NOT recoverable."), MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, RM.GetString("Remove Ration Shot")) = MsgBoxResult.Cancel Then Exit Sub

        If rsIndex < 0 Then Exit Sub
        ' Layout is suspended on both grids while the shot is removed and the views are reset and
        ' rebuilt, then resumed.
        fp_RS_Groups.SuspendLayout()
        fp_RS_Outputs.SuspendLayout()
        RationShots.RemoveAt(rsIndex)
        Reset_RationShots()
        SetUp_RationShots()
        fp_RS_Groups.ResumeLayout()
        fp_RS_Outputs.ResumeLayout()

    End Sub

    ''' <summary>
    ''' RS_SettingUp stops the save and rebuild while the ration shot views are being set up. The
    ''' basis is saved only when this button ends up checked; the views are rebuilt either way.
    ''' </summary>
    Private Sub radRS_DM_Basis_Click(sender As Object, e As EventArgs) Handles radRS_DM_Basis.Click

        If RS_SettingUp Then Exit Sub

        If radRS_DM_Basis.Checked = True Then
            My.Settings.RationShots_DM_Basis = True
            My.Settings.Save()
        End If

        SetUp_RationShots()

    End Sub

    Private Sub radRS_AF_Basis_Click(sender As Object, e As EventArgs) Handles radRS_AF_Basis.Click

        If RS_SettingUp Then Exit Sub

        If radRS_AF_Basis.Checked = True Then
            My.Settings.RationShots_DM_Basis = False
            My.Settings.Save()
        End If

        SetUp_RationShots()

    End Sub

    ''' <summary>
    ''' Allows between 1 and 10 ration shots in the report; otherwise the user is told why and
    ''' nothing is built.
    ''' </summary>
    Private Sub btnPrintRationShots_Click(sender As Object, e As EventArgs) Handles btnPrintRationShots.Click

        If RationShots.Count = 0 Then
            MsgBox(RM.GetString("There are currently no Ration Shots for this ration."), MsgBoxStyle.Information, RM.GetString("Cannot Create Ration Shots Report"))
            Exit Sub
        End If
        If RationShots.Count > 10 Then
            MsgBox(RM.GetString("The Ration Shots Report can contain a maximum of 10 Ration Shots.") & "  " & _
                   RM.GetString("Please remove some Ration Shots and try again."), _
                   MsgBoxStyle.Information, RM.GetString("Cannot Create Ration Shots Report"))
            Exit Sub
        End If

        Create_Ration_Shots_Report(workingC.Name, My.Settings.RationShots_DM_Basis, RationShots)

    End Sub

    Private Sub btnAnalyzeRationShots_Click(sender As Object, e As EventArgs) Handles btnAnalyzeRationShots.Click

        Dim tempRAF As New frmRationShotsAnalysis(RationShots)
        tempRAF.ShowDialog()

    End Sub

#End Region

#Region "Ration Output Input Checks"

    ''' <summary>
    ''' Acts only on the Ration Outputs sheet. The sheet name is compared after passing the
    ''' translated title through GetFPSafeString.
    ''' </summary>
    Private Sub fpOutputs_CellClick(sender As Object, e As CellClickEventArgs) Handles fpOutputs.CellClick

        If fpOutputs.ActiveSheet.SheetName <> GetFPSafeString(RM.GetString("Ration Outputs")) Then Exit Sub

        ' In VB, And binds tighter than Or. This branch therefore runs for a click on the corner
        ' header, or on column 0's header, and opens the output search.
        If e.RowHeader And e.ColumnHeader Or (e.ColumnHeader And e.Column = 0) Then

            e.Cancel = True

            ' Places the search dialog just right of the row header: the recipe grid's right edge
            ' plus the outputs grid's left offset, the row header width and 30 pixels.
            Dim searchROs_X As Integer = fpRecipe.Left + fpRecipe.Width + fpOutputs.Left + fpOutputs.ActiveSheet.RowHeader.Columns(0).Width + 30
            Dim r As Rectangle = fpOutputs.GetCellRectangle(0, 0, 0, 0)
            ' Vertical position adds the parent, toolbar, form and grid offsets, the header height
            ' and the first cell's rectangle, so the dialog opens below the first data cell.
            Dim searchROs_Y As Integer = Me.Parent.Top + MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.Top + fpOutputs.Top + fpOutputs.Sheets(0).ColumnHeader.Rows(0).Height + r.Y + r.Height

            Dim realROs As New List(Of String)
            ' Labels are listed in RecipeOutputs order. The index the dialog returns is later used
            ' as the sheet row.
            If workingC.RecipeOutputs.Count > 0 Then
                For i As Integer = 0 To workingC.RecipeOutputs.Count - 1
                    Dim output As String = workingC.RecipeOutputs(i).Output
                    realROs.Add(Get_Ration_Output_Label(workingC, output))
                Next
            End If

            dlgSearchROs = New frmSearchRationOutputs(realROs, searchROs_X, searchROs_Y)
            dlgSearchROs.SetUp()
            dlgSearchROs.ShowDialog()

        ElseIf e.ColumnHeader And e.Column = 8 Then

            e.Cancel = True
            If workingC.RecipeOutputs.Count > 0 Then
                Dim currentShowRO As Boolean = Not workingC.RecipeOutputs(0).Visible
                FarmDB_Toggle_Recipe_Outputs_Show(LocationName, CattleName, currentShowRO)
                workingC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)
                SetUp_Output(True)
            End If

        End If

        ' Runs after any click on this sheet, and shows the Apply Template items only when at
        ' least one template is loaded.
        If RO_Templates.Count > 0 Then
            con_tsmSep_RO_Templates.Visible = True
            con_tsmApplyROTemplate.Visible = True
            SetUp_RationOutputTemplatesList_PopupMenu()
        Else
            con_tsmSep_RO_Templates.Visible = False
            con_tsmApplyROTemplate.Visible = False
        End If

        con_tsmNutrContsSep.Visible = True
        con_tsmNutrContsReport.Visible = True
        cbtnNutrContsReport.Visible = True

    End Sub

    ''' <summary>
    ''' Selected_RO_Index is used directly as the sheet row, so rows must follow RecipeOutputs
    ''' order, the same order the search list was built in.
    ''' </summary>
    Private Sub dlgSearchROs_RO_Selected(sender As Object, e As EventArgs) Handles dlgSearchROs.RO_Selected

        Dim selectedRO As String = dlgSearchROs.Selected_RO
        Dim selectedIndex As Integer = dlgSearchROs.Selected_RO_Index

        ' Sets column 8 to True and makes it the active cell, then calls Outputs_Input_Check on
        ' that cell as if the user had edited it.
        fpOutputs.ActiveSheet.Cells(selectedIndex, 8).Value = True
        fpOutputs.ActiveSheet.SetActiveCell(selectedIndex, 8)
        Outputs_Input_Check(fpOutputs.ActiveSheet.ActiveCell)

        SetUp_Ration_Output_Row(selectedIndex)

        fpOutputs.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)

    End Sub

#End Region

#Region "Ration Output Templates"

    Public Sub tsmManageROTemplates_Click(sender As Object, e As EventArgs)

        ' A saved width of 0 means no designer size has been stored yet. The defaults are 1000 by
        ' 625, placed 10 pixels in from the left and 10 pixels below the main toolbar.
        If My.Settings.RO_Template_Designer_Screen_Size.Width = 0 Then
            My.Settings.RO_Template_Designer_Screen_Size = New Size(1000, 625)
            My.Settings.RO_Template_Designer_Screen_Location = New Point(10, MainForm.Toolbar.Top + MainForm.Toolbar.Height + 10)
            My.Settings.Save()
        End If

        Dim tempFRO As New frmRationOutputTemplateDesigner
        tempFRO.ShowDialog()
        ' The template list is rebuilt after the designer closes, so edits made there show up in
        ' the menus.
        SetUp_RationOutputTemplatesList()

    End Sub

    Public Sub tsmCreateROTemplate_Click(sender As Object, e As EventArgs)

        Dim roTemplateName As String = ""
        Dim createSuccessful As Boolean = False
        Dim overWrite As Boolean = False

        ' Prompts repeatedly until a usable name is given. A blank or whitespace-only entry
        ' (including Cancel) leaves the handler, and an invalid file name prompts again.
        While Not createSuccessful
            roTemplateName = InputBox(RM.GetString("Enter the name for the new template."), RM.GetString("Create Ration Outputs Template"))
            If Trim(roTemplateName) = "" Then
                Exit Sub
            Else
                If Check_FileName_Validity(roTemplateName) <> "OK" Then
                    MsgBox(RM.GetString("The name you entered is invalid.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Invalid Template Name"))
                Else
                    If RO_Templates.Count > 0 Then
                        For Each rot As clsRationOutputTemplate In RO_Templates
                            ' Names are compared without regard to case, so "Daily" and "DAILY"
                            ' count as the same template. Answering No to overwrite leaves the
                            ' handler without saving anything.
                            If String.Equals(rot.Name, roTemplateName, StringComparison.OrdinalIgnoreCase) Then
                                If MsgBox(RM.GetString("A template with this name already exists.") & "  " & _
                                          RM.GetString("Do you wish to overwrite it?"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                                          RM.GetString("Overwrite Template?")) = MsgBoxResult.No Then
                                    createSuccessful = False
                                    Exit Sub
                                Else
                                    overWrite = True
                                    createSuccessful = True
                                    Exit For
                                End If
                            End If
                        Next
                        If Not overWrite Then
                            createSuccessful = True
                        End If
                    Else
                        createSuccessful = True
                    End If
                End If
            End If
        End While

        If createSuccessful Then

            Dim newROTemplate As New clsRationOutputTemplate(roTemplateName, RO_Template_Version)
            ' Only outputs whose Visible is True are copied into the template, each as a new
            ' RationOutput built from the current one.
            For i As Integer = 0 To workingC.RecipeOutputs.Count - 1
                If workingC.RecipeOutputs(i).Visible Then
                    newROTemplate.Add_RO(New RationOutput(workingC.RecipeOutputs(i)))
                End If
            Next
            ' After saving, RO_Templates is reloaded from storage and the menu list rebuilt, so a
            ' new or overwritten template is visible at once.
            Save_Ration_Outputs_Template(newROTemplate)
            Load_Ration_Output_Templates()
            SetUp_RationOutputTemplatesList()

        End If

    End Sub

    ''' <summary>
    ''' The sender can be a ToolStripMenuItem or a ButtonItem. Either way, its Tag holds the
    ''' template name.
    ''' </summary>
    Public Sub tsmApplyROTemplate_Click(sender As Object, e As EventArgs)

        Dim roTemplateName As String
        Dim roTemplateIndex As Integer = -1
        If TypeOf sender Is ToolStripMenuItem Then
            roTemplateName = CType(sender, ToolStripMenuItem).Tag
        Else
            roTemplateName = CType(sender, ButtonItem).Tag
        End If
        Dim minMaxCalc As Boolean

        ' If the marker text "^&*!!!" appears in the Tag, minMaxCalc is False and the marker is
        ' removed before the name is looked up; otherwise minMaxCalc is True.
        If roTemplateName.Contains("^&*!!!") Then
            minMaxCalc = False
            roTemplateName = roTemplateName.Replace("^&*!!!", "")
        Else
            minMaxCalc = True
        End If

        If RO_Templates.Count > 0 Then
            For i As Integer = 0 To RO_Templates.Count - 1
                ' The first template whose name matches is used. If none matches, the index stays
                ' -1 and nothing is applied.
                If RO_Templates(i).Name = roTemplateName Then
                    roTemplateIndex = i
                    Exit For
                End If
            Next
        End If

        If roTemplateIndex >= 0 Then
            ' The template is applied to workingC and saved to the farm database before the grid
            ' is rebuilt. The ration shots are then updated in memory with the same template and
            ' minMaxCalc setting.
            Apply_Ration_Output_Template(workingC, RO_Templates(roTemplateIndex), minMaxCalc)
            FarmDB_Set_Ration_Outputs(workingC.Location, workingC.Name, workingC.RecipeOutputs)
            SetUp_Ration_Outputs()
            If RationShots.Count > 0 Then
                For i As Integer = 0 To RationShots.Count - 1
                    Apply_Ration_Output_Template(RationShots(i), RO_Templates(roTemplateIndex), minMaxCalc)
                Next
            End If
        End If

    End Sub

#End Region

#Region "Toolbar Options"

    ''' <summary>
    ''' One handler serves both the context menu item and the toolbar button, and it opens the
    ''' dialog only when a cattle group is loaded.
    ''' </summary>
    Private Sub con_tsmPerformOpt_w_Parametrics_Click(sender As Object, e As EventArgs) Handles con_tsmPerformOpt_w_Parametrics.Click, tbtnParametrics.Click

        If Not IsNothing(workingC) Then
            dlgParametrics = New frmParametrics(workingC)
            dlgParametrics.ShowDialog()
        End If

    End Sub

    Private Sub tbtnSetFeedConstraints_Click(sender As Object, e As EventArgs) Handles tbtnSetFeedConstraints.Click

        If Not IsNothing(workingC) Then
            dlgSetOptFCs_Factor = New frmSetOptFCs_Factor()
            dlgSetOptFCs_Factor.ShowDialog()
        End If

    End Sub

#Region "Set Feed Constrations to Current Ration"

    ''' <summary>
    ''' Runs when the factor dialog signals that its settings were saved. The stored percent becomes
    ''' a fraction, for example 20 gives 0.2, and each feed in the recipe gets bounds that far
    ''' either side of its current amount.
    ''' </summary>
    Private Sub dlgSetOptFCs_Factor_OptFCs_Factor_Set(sender As Object, e As EventArgs) Handles dlgSetOptFCs_Factor.OptFCs_Factor_Set

        Dim Factor As Single = My.Settings.Set_Optimizer_FCs_Factor / 100
        Dim UseDM As Boolean = My.Settings.Set_Optimizer_FCs_DM_Basis

        Dim FCs As OptimizerFeedConstraint
        For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
            Dim FeedID As String = workingC.Ration.Recipe.FeedID(i)
            Dim FeedWtAsFed, FeedWtDM, FeedDMPerAsFed As Single
            ' The feed's DM percent is read from the singleton feed record or the composite
            ' record, whichever the farm entry is.
            If Not Farm(FeedID).IsComposite Then
                FeedDMPerAsFed = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing).DM
            Else
                FeedDMPerAsFed = FarmDB_Get_Composite(Farm(FeedID), Nothing).DM
            End If
            FeedWtDM = workingC.Ration.DMFed(FeedID)
            FeedWtAsFed = workingC.Ration.AsFed(FeedID)

            Dim OFC As OptimizerFeedConstraint = workingC.OptFCs(FeedID)

            ' FCs is reused on every pass, but FeedID, Selected, Cost, MinVal and MaxVal are all
            ' set before it is saved. Selected and Cost are carried over from the feed's existing
            ' constraint.
            FCs.FeedID = FeedID
            FCs.Selected = OFC.Selected
            FCs.Cost = OFC.Cost
            If UseDM Then
                ' On a DM basis the bounds come straight from the DM fed. For example, 10 DM with
                ' a factor of 0.2 gives a minimum of 8 and a maximum of 12.
                FCs.MinVal = (1 - Factor) * FeedWtDM
                FCs.MaxVal = (1 + Factor) * FeedWtDM
            Else
                ' In this branch the bounds scale the as-fed weight and, as every feed limit is
                ' held in dry matter, are turned back to DM by the feed's DM percent. For example,
                ' FeedWtAsFed 20, DM 50 and Factor 0.2 give 16 to 24 as fed, 8 to 12 DM.
                FCs.MinVal = (1 - Factor) * FeedWtAsFed * FeedDMPerAsFed / 100
                FCs.MaxVal = (1 + Factor) * FeedWtAsFed * FeedDMPerAsFed / 100
            End If
            OFC = Nothing

            ' One constraint is saved per feed, and the recipe grid is refilled once, after the
            ' loop.
            Set_Opt_Feed_Constraint(workingC.Location, workingC.Name, FCs, True)

        Next

        Fill_Recipe_Grid(0, False)
        MsgBox(RM.GetString("Your optimizer feed constraints have all been set."), MsgBoxStyle.Information, RM.GetString("Optimizer Feed Constraints Set"))

    End Sub

#End Region

#End Region

#Region "Contributions Report"

    ''' <summary>
    ''' The context menu item and the button item share this handler, and both report on workingC.
    ''' </summary>
    Private Sub con_tsmNutrContsReport_Click(sender As Object, e As EventArgs) Handles con_tsmNutrContsReport.Click, cbtnNutrContsReport.Click
        Show_Nutrient_Contributions_Report(workingC)
    End Sub

#End Region

End Class

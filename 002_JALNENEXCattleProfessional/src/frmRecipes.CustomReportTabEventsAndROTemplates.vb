' Builds and prints List & Label custom reports from the working cattle group. It also guards and
' sets up the recipe form's tabs as the user moves between them, and fills the two ration output
' template menus. SetUp_Custom_Report wraps the farm and workingC in report classes and exposes
' their sections both as single variables and as data providers. It can open the designer first,
' then prints into the form's preview control. Tab switching runs in two steps: the Selecting
' handler can veto the change, and SelectedIndexChanged then calls the set-up routine matched by
' the new tab's localized caption.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread

Imports FarPoint.Win.Spread.CellType
Imports System.Globalization.CultureInfo
Imports System.Resources
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode
Imports combit.ListLabel25
Imports combit.ListLabel25.DataProviders

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    'NOTE: The workingC object is set (by the main form) to the object that these tabs are calculating data for.
    '      All references to differnt data elements for this cattle group/Scenario set will be made via the
    '      workingC object. This allows all of the calculations to occur an a existing cattle group OR a cattle group
    '      clone - right from the beginning.
    'List & Label Object

    Public Sub SetUp_Custom_Report(ReportPathName As String, ShowDesigner As Boolean)
        ' Two report wrappers feed everything below: CR_Class_F carries the farm, and CR_Class_C
        ' carries the working cattle group's inputs, outputs, ration and feed lists, built with
        ' the current metric setting.
        Dim CR_Class_F As clsCR_Farm
        Dim CR_Class_C As clsCR_Cattle
        Dim DPC As DataProviderCollection

        ' A fresh ListLabel is created on every call, so the previous instance is disposed first
        ' rather than left holding its resources and bindings.
        If LL IsNot Nothing Then LL.Dispose()
        LL = New combit.ListLabel25.ListLabel
        LL.Language = LlLanguage.English
        LLPreviewControl.Language = LlLanguage.English
        CR_Class_F = New clsCR_Farm(mod_Main.Farm)
        ' CR_Class_C is built from workingC, so the report always shows the group or clone the
        ' tabs are currently calculating for, and its units follow My.Settings.Metric at the time
        ' of the call.
        CR_Class_C = New clsCR_Cattle(workingC, My.Settings.Metric)

        '=======================================================================
        '-------------Set the desired LL Path & File Names----------------------
        '=======================================================================
        If ReportPathName <> "" Then
            LL.AutoProjectFile = ReportPathName
        Else
            LL.AutoProjectFile = ""
        End If
        LL.AutoProjectType = LlProject.List
        LL.LicensingInfo = "YOUR_LL_LICENSE_KEY"

        LL.DrilldownAvailable = True

        '****************************************************************
        '***Note: Relations drops ability to print "No matching records"
        '****************************************************************
        LL.Variables.AddFromObject("Farm", CR_Class_F)
        ' Each AddFromObject call registers that object's members as report variables under the
        ' quoted name. Saved report templates refer to these names, so renaming a string here
        ' breaks existing templates.
        LL.Variables.AddFromObject("User", CR_Class_C.User)
        LL.Variables.AddFromObject("Unit Labels", CR_Class_C.Unit_Labels)
        LL.Variables.AddFromObject("Inputs", CR_Class_C.Inputs)
        LL.Variables.AddFromObject("Target Weights and Gain", CR_Class_C.TWG)
        LL.Variables.AddFromObject("General Outputs", CR_Class_C.General_Outputs)
        LL.Variables.AddFromObject("Energy Calcs", CR_Class_C.Energy_Calcs)
        LL.Variables.AddFromObject("Protein Maintenance", CR_Class_C.Protein_Maint)
        LL.Variables.AddFromObject("Protein Balance", CR_Class_C.Protein_Bal)
        LL.Variables.AddFromObject("Energy Maintenance", CR_Class_C.Energy_Maint)
        LL.Variables.AddFromObject("Energy Balance", CR_Class_C.Energy_Bal)
        LL.Variables.AddFromObject("Reserves Balance", CR_Class_C.Reserves_Bal)
        LL.Variables.AddFromObject("Mineral Reqs and Balance", CR_Class_C.Min_Req_Bal)
        LL.Variables.AddFromObject("Amino Acid Values", CR_Class_C.AA_Values)
        LL.Variables.AddFromObject("Predicted DMI", CR_Class_C.PredDMI)
        LL.Variables.AddFromObject("Nutrient Flows", CR_Class_C.Nutrient_Flows)
        LL.Variables.AddFromObject("Methane", CR_Class_C.Methane)
        LL.Variables.AddFromObject("GIT", CR_Class_C.GIT)
        LL.Variables.AddFromObject("Rumen", CR_Class_C.Rumen)
        LL.Variables.AddFromObject("Lower Tract", CR_Class_C.LowerTract)
        LL.Variables.AddFromObject("Fecal", CR_Class_C.Fecal)
        LL.Variables.AddFromObject("MG", CR_Class_C.MG)
        LL.Variables.AddFromObject("Uterus", CR_Class_C.Uterus)
        LL.Variables.AddFromObject("Growth", CR_Class_C.Growth)
        LL.Variables.AddFromObject("Reserves", CR_Class_C.Reserves)
        LL.Variables.AddFromObject("Misc Outputs", CR_Class_C.Misc_Outputs)
        LL.Variables.AddFromObject("Feeding Sheet Variables", CR_Class_C.Feeding_Sheet_Variables)
        LL.Variables.AddFromObject("Milk Step Variables", CR_Class_C.Milk_Step_Variables)
        ' Logos, signature and the custom tags setting are added as single values rather than
        ' objects, so they appear as plain variables next to the object groups.
        LL.Variables.Add("LOGO", mod_Main.ProgramLogo)
        LL.Variables.Add("SEC_LOGO", mod_Main.SecondaryProgramLogo)
        LL.Variables.Add("Signature", mod_Main.Signature)
        LL.Variables.Add("Custom Report Tags", My.Settings.CustomReportTags)
        'Data Providers Collection
        DPC = New DataProviderCollection

        'User Provider
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_User))
        ' Every object added to DPC becomes a data source for list and table objects in the
        ' report, separate from the variables registered above.
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Unit_Labels))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Inputs))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_TWG))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_General_Outputs))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Energy_Calcs))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Protein_Maint))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Protein_Bal))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Energy_Maint))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Energy_Bal))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Reserves_Bal))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Min_Req_Bal))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_PredDMI))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Nutrient_Flows))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Methane))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_GIT))

        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Rumen))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_LowerTract))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Fecal))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_MG))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Uterus))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Growth))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Reserves))

        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Misc_Outputs))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Feeding_Sheet_Variables))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Fld_Milk_Step_Variables))

        ' The ration, feed, composite, feeding sheet, milk step and amino acid collections are
        ' exposed here, which is where repeating rows in a report come from.
        DPC.Add(New ObjectDataProvider(CR_Class_C.Ration))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Feeds))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Composites))
        DPC.Add(New ObjectDataProvider(CR_Class_C.FeedingSheet_Feeds))
        DPC.Add(New ObjectDataProvider(CR_Class_C.FeedingSheet_Topdress_Feeds))
        DPC.Add(New ObjectDataProvider(CR_Class_C.FeedingSheet_Excluded_Feeds))
        DPC.Add(New ObjectDataProvider(CR_Class_C.Milk_Steps))

        DPC.Add(New ObjectDataProvider(CR_Class_C.MV_Values))
        DPC.Add(New ObjectDataProvider(CR_Class_C.AA_Reqs_Balance))
        DPC.Add(New ObjectDataProvider(CR_Class_C.AA_Flows))
        DPC.Add(New ObjectDataProvider(CR_Class_C.AA_Digestibilities))

        ' Bindings, the preview target and the dialog switches must all be set before Design or
        ' Print runs, because both calls use the state configured here.
        LL.SetDataBinding(DPC)
        LL.PreviewControl = LLPreviewControl
        LL.AutoDestination = CType(513, LlPrintMode)
        ' Turning off the print options and file selection dialogs makes Print go straight to
        ' output with the project file chosen above.
        LL.AutoShowPrintOptions = False
        LL.AutoShowSelectFile = False

        '=======================================================================
        '-------------Show the Designer----------------------
        '=======================================================================
        If ShowDesigner Then
            ' Design returns before Print is reached, so the report is printed with the same
            ' bindings after the designer is closed.
            LL.Design()
        End If

        '=======================================================================
        '-------------Print the Listing and/or Form----------------------
        '=======================================================================
        Try
            ' A user cancelling the print is caught and ignored with no message. Any other
            ' exception shows its text in a message box instead of escaping to the caller.
            LL.Print()
        Catch ex As LL_User_Aborted_Exception
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Selecting fires before the switch happens, so SelectedTab still refers to the tab being
    ''' left. Leaving any tab other than Ration is blocked when there is no working group or its
    ''' recipe has no feeds.
    ''' </summary>
    Private Sub tabGroup_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabGroup.Selecting
        'If the user is NOT on the Ration tab and the working Cattle Group object is empty or has no ration feeds, cancel the switch
        If tabGroup.SelectedTab.Text <> RM.GetString("Ration") Then
            ' Checking for Nothing first keeps the feed count test from dereferencing a missing
            ' group.
            If workingC Is Nothing Then
                e.Cancel = True
            ElseIf workingC.Ration.Recipe.Feeds.Count = 0 Then
                e.Cancel = True
            End If
        End If
        ' While either optimizer is running, every tab switch is cancelled, whichever tab is
        ' involved.
        If AdvOpt_Optimizing Then e.Cancel = True
        If PalOpt_Optimizing Then e.Cancel = True
    End Sub


    ''' <summary>
    ''' Runs after a switch is allowed and dispatches on the new tab's caption. The Select Case
    ''' compares against RM resource strings, so a tab caption must equal its localized resource
    ''' text for its set-up routine to run.
    ''' </summary>
    Private Sub tabGroup_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tabGroup.SelectedIndexChanged

        'If the new tab is NOT the Ration tab and the CompDef form is loaded
        If tabGroup.SelectedTab.Text <> RM.GetString("Ration") Then
            'And it is loaded
            'Close it and drop the object.  It will be set up again (if required) when the user returns to the Ration tab.
            If IsNothing(CompDef) = False Then
                ' Closing the form and setting CompDef to Nothing lets the Ration tab build a new
                ' one on return, instead of reusing a form that holds stale data.
                CompDef.Close()
                CompDef = Nothing
            End If
        End If

        'Set the optimization tab shading index to 0.  This index will change as tabs are displayed that should have a shaded
        'background indicating the tab uses the same underlying calculations as the optimizer.
        OptTabShadingIndex = 0

        ' Layout is suspended while the recipe bar and tab contents are rebuilt, and resumed at
        ' the end, so the form redraws once rather than for each change.
        Me.SuspendLayout()
        'Refresh the tab bar format (to display the current cattle group name)
        Format_Recipe_Bar()
        Select Case tabGroup.SelectedTab.Text
            Case RM.GetString("Ration")
                'If the user clicks on the ration tab, add the feeds to the ration (if there are no feeds yet)
                If workingC.Ration.Recipe.Feeds.Count = 0 Then
                    ' An empty recipe on the Ration tab opens the add/remove feeds action straight
                    ' away, so the user can add feeds before the other tabs can be selected.
                    con_tsmAddRemoveFeeds.PerformClick()
                End If
            Case RM.GetString("Opt. Feed Constraints")
                SetUp_OptFCs()
            Case RM.GetString("Optimizer")
                SetUp_LO(True)
            Case RM.GetString("Adv. Optimizer")
                SetUp_AdvOpt()
            Case RM.GetString("Batch Report")
                SetUp_Batch_Report_Tab()
            Case RM.GetString("Feeding Sheet")
                SetUp_Feeding_Sheet_Tab()
            Case RM.GetString("Reports")
                'Set up the Ration Output Report
                SetUp_Report(False)
            Case RM.GetString("Notes")
                SetUp_Notes_Tab()
            Case RM.GetString("Reports 2")
                'Set up the custom Report template drop-down menu
                SetUp_Custom_Reports()
            Case RM.GetString("Calibrate")
                SetUp_Calibrate()
            Case Else
                ' The Ration Shots tab is matched with Contains rather than equality because it
                ' falls through to Case Else, and its caption only has to include the resource
                ' text.
                If (tabGroup.SelectedTab.Text.Contains(RM.GetString("Ration Shots"))) Then
                    If RationShots.Count > 0 Then
                        SetUp_RationShots()
                        AppearanceFunctions.ExtendColumn(fp_RS_Groups, -1, 0, False)
                        ' The row header column is widened to at least 105% of its preferred width
                        ' but never narrowed. For example, a preferred width of 100 and a current
                        ' width of 90 becomes 105, while a current width of 120 is left as it is.
                        If fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                            fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                        End If
                        AppearanceFunctions.ExtendColumn(fp_RS_Outputs, -1, 0, False)
                        If fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                            fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                        End If
                    Else
                        ' With no ration shots, the "none" label is centred on the tab page. For
                        ' example, a page 400 wide and a label 100 wide gives Left = 150.
                        lblNoRationShots.Left = (tbpRationShots.Width - lblNoRationShots.Width) / 2
                        lblNoRationShots.Top = (tbpRationShots.Height - lblNoRationShots.Height) / 2
                    End If
                End If
        End Select
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Rebuilds the apply-template button drop-down from RO_Templates. The order is Manage, Create,
    ''' a blank spacer, then two blocks of template names, each with its own header. With two
    ''' templates this adds 10 items; with none, only the first 3.
    ''' </summary>
    Public Sub SetUp_RationOutputTemplatesList()
        ' Created before the list is cleared but added after the Create item, where its empty text
        ' makes it a visual spacer. It has no Click handler.
        Dim btmTemp As New DevComponents.DotNetBar.ButtonItem
        btmTemp.Text = ""
        cbtnApply_RO_Template.SubItems.Clear()
        Dim btmManage As New DevComponents.DotNetBar.ButtonItem
        btmManage.Text = RM.GetString("Manage Ration Ouput Templates")
        btmManage.Tag = "Manage Templates"
        cbtnApply_RO_Template.SubItems.Add(btmManage)
        ' The Manage and Create items get their own handlers, and the template entries below share
        ' tsmApplyROTemplate_Click.
        AddHandler btmManage.Click, AddressOf tsmManageROTemplates_Click
        Dim btmSaveAsTemplate As New DevComponents.DotNetBar.ButtonItem
        btmSaveAsTemplate.Text = RM.GetString("Create Template From Existing Outputs")
        btmSaveAsTemplate.Tag = "Create Template"
        cbtnApply_RO_Template.SubItems.Add(btmSaveAsTemplate)
        AddHandler btmSaveAsTemplate.Click, AddressOf tsmCreateROTemplate_Click
        cbtnApply_RO_Template.SubItems.Add(btmTemp)
        If RO_Templates.Count > 0 Then
            Dim btmApplyWithOutValues As New DevComponents.DotNetBar.ButtonItem
            ' The mode headers have no Click handler, so clicking them does nothing and they act
            ' only as labels for the blocks beneath.
            btmApplyWithOutValues.Text = "*** " + RM.GetString("Apply Without Values") + " ***"
            cbtnApply_RO_Template.SubItems.Add(btmApplyWithOutValues)
            For TC As Integer = 0 To RO_Templates.Count - 1
                Dim btmTemplateName As New DevComponents.DotNetBar.ButtonItem
                ' Both blocks show identical template names, so the "^&*!!!" suffix on the Tag is
                ' the only thing that lets the shared handler tell a without-values item from a
                ' with-values item.
                btmTemplateName.Tag = RO_Templates.Item(TC).Name + "^&*!!!"
                btmTemplateName.Text = RO_Templates.Item(TC).Name
                cbtnApply_RO_Template.SubItems.Add(btmTemplateName)
                AddHandler btmTemplateName.Click, AddressOf tsmApplyROTemplate_Click
            Next
            Dim btmTemp1 As New DevComponents.DotNetBar.ButtonItem
            btmTemp1.Text = ""
            cbtnApply_RO_Template.SubItems.Add(btmTemp1)
            Dim btmApplyWithValues As New DevComponents.DotNetBar.ButtonItem
            btmApplyWithValues.Text = "*** " + RM.GetString("Apply With Values") + " ***"
            cbtnApply_RO_Template.SubItems.Add(btmApplyWithValues)
            For TC As Integer = 0 To RO_Templates.Count - 1
                Dim btmTemplateNameVals As New DevComponents.DotNetBar.ButtonItem
                ' The with-values items carry the bare template name as their Tag, which is how
                ' the shared handler separates them from the suffixed entries above.
                btmTemplateNameVals.Tag = RO_Templates.Item(TC).Name
                btmTemplateNameVals.Text = RO_Templates.Item(TC).Name
                cbtnApply_RO_Template.SubItems.Add(btmTemplateNameVals)
                AddHandler btmTemplateNameVals.Click, AddressOf tsmApplyROTemplate_Click
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds the same two template blocks for the context menu, without the Manage and Create
    ''' entries or the leading spacer. With two templates it adds 7 items; with none, the menu is
    ''' left empty.
    ''' </summary>
    Public Sub SetUp_RationOutputTemplatesList_PopupMenu()
        con_tsmApplyROTemplate.DropDownItems.Clear()

        If RO_Templates.Count > 0 Then
            Dim tsmApplyWithOutValues As New ToolStripMenuItem
            tsmApplyWithOutValues.Text = "*** " + RM.GetString("Apply Without Values") + " ***"
            con_tsmApplyROTemplate.DropDownItems.Add(tsmApplyWithOutValues)
            For TC As Integer = 0 To RO_Templates.Count - 1
                Dim tsmTemplateName As New ToolStripMenuItem
                ' The Tag suffix here must match the one used in SetUp_RationOutputTemplatesList,
                ' because both menus send their clicks to the same handler.
                tsmTemplateName.Tag = RO_Templates.Item(TC).Name + "^&*!!!"
                tsmTemplateName.Text = RO_Templates.Item(TC).Name
                con_tsmApplyROTemplate.DropDownItems.Add(tsmTemplateName)
                AddHandler tsmTemplateName.Click, AddressOf tsmApplyROTemplate_Click
            Next
            ' An empty-text item separates the without-values block from the with-values block, as
            ' in the button list.
            Dim Temp As New ToolStripMenuItem
            Temp.Text = ""
            con_tsmApplyROTemplate.DropDownItems.Add(Temp)
            Dim tsmApplyWithValues As New ToolStripMenuItem
            tsmApplyWithValues.Text = "*** " + RM.GetString("Apply With Values") + " ***"
            con_tsmApplyROTemplate.DropDownItems.Add(tsmApplyWithValues)
            For TC As Integer = 0 To RO_Templates.Count - 1
                Dim tsmTemplateNameVals As New ToolStripMenuItem
                tsmTemplateNameVals.Tag = RO_Templates.Item(TC).Name
                tsmTemplateNameVals.Text = RO_Templates.Item(TC).Name
                con_tsmApplyROTemplate.DropDownItems.Add(tsmTemplateNameVals)
                AddHandler tsmTemplateNameVals.Click, AddressOf tsmApplyROTemplate_Click
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only the button drop-down is rebuilt here. The context menu list is refreshed only when
    ''' SetUp_RationOutputTemplatesList_PopupMenu is called.
    ''' </summary>
    Public Sub RO_Templates_Changed()
        SetUp_RationOutputTemplatesList()
    End Sub

End Class

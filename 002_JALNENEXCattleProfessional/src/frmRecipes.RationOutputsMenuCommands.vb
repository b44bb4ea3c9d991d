' Lays out and drives the ration outputs grid on the first sheet of fpOutputs and builds the amino
' acid supplement tool on its second sheet. Three form-level flags (ShowSafeMinMaxValues,
' ShowWarningSettings, ShowAllOutputs) are flipped by paired menu-item and toolbar-button handlers
' and then read by Size_Ration_Outputs to decide which columns show. The default and reorder
' commands follow one pattern: confirm with the user, replace workingC.RecipeOutputs through
' Action__Edit_Ration_Outputs or FarmDB_Set_Ration_Outputs, redraw the grid, and in some cases
' push the new list to every entry in RationShots. SetUp_AA_Supp_Tool_Tab draws the empty layout
' first and only then calls Fill_AA_Supp_Tool_Tab_Data to fill in values.
Option Strict Off
Option Explicit On
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports System.Text.RegularExpressions
Imports C1.Win.C1Chart

Imports System.Drawing

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows or hides columns from the three flags, sets the row header width from the longest
    ''' visible row label, sizes the data columns to their preferred widths and centres every cell,
    ''' then hands off to the excess-row setup and column extension.
    ''' </summary>
    Public Sub Size_Ration_Outputs()

        Dim RowCount As Integer
        ' Holds the text of the longest visible label, not a number; it starts empty so the first
        ' non-empty visible label replaces it.
        Dim MaxLength As String
        MaxLength = ""

        With fpOutputs.Sheets(0)

            ' Columns 1 and 6 follow the safe min/max flag together.
            If ShowSafeMinMaxValues = True Then

                .Columns(1).Visible = True
                .Columns(6).Visible = True

            Else

                .Columns(1).Visible = False
                .Columns(6).Visible = False

            End If

            ' Columns 9 to 11 follow the warning-settings flag as a group.
            If ShowWarningSettings = True Then
                .Columns(9).Visible = True
                .Columns(10).Visible = True
                .Columns(11).Visible = True
            Else

                .Columns(9).Visible = False
                .Columns(10).Visible = False
                .Columns(11).Visible = False

            End If

            If ShowAllOutputs = True Then

                .Columns(8).Visible = True

            Else

                .Columns(8).Visible = False

            End If

            ' Hidden rows are skipped so they cannot widen the header; because the test is strict,
            ' the first of several equally long labels is kept.
            For RowCount = 0 To .Rows.Count - 1

                If .Rows(RowCount).Visible = True Then
                    If .Rows(RowCount).Label.Length > MaxLength.Length Then MaxLength = .Rows(RowCount).Label
                End If

            Next RowCount

            If .Columns(0).Visible = True Then .Columns(0).Width = 20
            ' Width is font size times character count times 1.01, capped at 25 characters; e.g.
            ' size 8 with a 12-character label gives 8*12*1.01 = 96.96, while a 30-character label
            ' is capped to 8*25*1.01 = 202. With no visible labels the length is 0 and the width
            ' is 0.
            If MaxLength.Length < 25 Then
                .RowHeader.Columns(0).Width = (1.01 * (fpOutputs.Font.Size * MaxLength.Length))
            Else
                .RowHeader.Columns(0).Width = 1.01 * (fpOutputs.Font.Size * 25)
            End If

            ' Columns 1, 6 and 8 are resized only when visible, columns 2 to 5 and 7 always, and
            ' columns 9 to 11 are never resized here.
            If .Columns(1).Visible = True Then .Columns(1).Width = 1 * .GetPreferredColumnWidth(1, False)

            .Columns(2).Width = 1 * .GetPreferredColumnWidth(2, False)

            .Columns(3).Width = 1 * .GetPreferredColumnWidth(3, False)
            .Columns(4).Width = 1 * .GetPreferredColumnWidth(4, False)
            .Columns(5).Width = 1 * .GetPreferredColumnWidth(5, False)


            If .Columns(6).Visible = True Then .Columns(6).Width = 1 * .GetPreferredColumnWidth(6, False)

            .Columns(7).Width = 1 * .GetPreferredColumnWidth(7, False)

            If .Columns(8).Visible = True Then .Columns(8).Width = 1 * .GetPreferredColumnWidth(8, False)


            ' Alignment is set only when the sheet has at least one column, so the range end index
            ' Columns.Count - 1 is never -1.
            If Not .Columns.Count <= 0 Then
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
            End If

        End With

        ' Runs after the sizing above, so it sees the final column widths and visibility.
        Call SetUp_Ration_Outputs_Excess_Rows()

        Dim empty_List As New List(Of Integer)
        empty_List.Add(0)
        AppearanceFunctions.ExtendAllColumns(fpOutputs, 0, empty_List, False, True)


    End Sub

    ''' <summary>
    ''' Both the context-menu item and the toolbar button raise this handler, so both Checked states
    ''' are set on every click to keep them in step whichever one was used. Unlike the other two
    ''' toggles, this flag is not written to My.Settings.
    ''' </summary>
    Private Sub con_tsmShowAllOutputs_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles con_tsmShowAllOutputs.Click, cbtnShowAllOutputs.Click
        If Not ShowAllOutputs Then
            ShowAllOutputs = True
            con_tsmShowAllOutputs.Checked = True
            Me.cbtnShowAllOutputs.Checked = True
            SetUp_Ration_Outputs()

        Else
            ShowAllOutputs = False
            con_tsmShowAllOutputs.Checked = False
            cbtnShowAllOutputs.Checked = False
            SetUp_Ration_Outputs()

        End If
    End Sub

    ''' <summary>
    ''' Same toggle pattern as the show-all handler, but the new state is also stored in
    ''' ShowROSafeMinMaxValues, and Save runs after either branch so the choice persists.
    ''' </summary>
    Private Sub con_tsmShowSafeMinMax_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles con_tsmShowSafeMinMax.Click, cbtnShowSafeMinMax.Click
        If Not ShowSafeMinMaxValues Then
            ShowSafeMinMaxValues = True
            con_tsmShowSafeMinMax.Checked = True
            cbtnShowSafeMinMax.Checked = True
            My.Settings.ShowROSafeMinMaxValues = True
            SetUp_Ration_Outputs()
        Else
            ShowSafeMinMaxValues = False
            con_tsmShowSafeMinMax.Checked = False
            cbtnShowSafeMinMax.Checked = False
            My.Settings.ShowROSafeMinMaxValues = False
            SetUp_Ration_Outputs()
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Same toggle and persist pattern, using the ShowROWarningSettings setting.
    ''' </summary>
    Private Sub con_tsmShowWarningSettings_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles con_tsmShowWarningSettings.Click, cbtnShowWarningSettings.Click
        If Not ShowWarningSettings Then
            ShowWarningSettings = True
            con_tsmShowWarningSettings.Checked = True
            cbtnShowWarningSettings.Checked = True
            My.Settings.ShowROWarningSettings = True
            SetUp_Ration_Outputs()
        Else
            ShowWarningSettings = False
            con_tsmShowWarningSettings.Checked = False
            cbtnShowWarningSettings.Checked = False
            My.Settings.ShowROWarningSettings = False
            SetUp_Ration_Outputs()
        End If
        My.Settings.Save()

    End Sub



    ''' <summary>
    ''' Builds the list of display labels in the current RecipeOutputs order and opens the search
    ''' dialog at a screen point beside the outputs grid. With no outputs the list is empty but the
    ''' dialog still opens.
    ''' </summary>
    Private Sub con_tsmSearch_ROs_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles con_tsmSearch_ROs.Click, cbtnSearch_ROs.Click
        Dim ROs_List As New List(Of String)
        Dim XPosition, YPosition As Integer

        If workingC.RecipeOutputs.Count > 0 Then
            For i As Integer = 0 To workingC.RecipeOutputs.Count - 1
                Dim ReferenceNum As String
                ReferenceNum = workingC.RecipeOutputs(i).Output
                ROs_List.Add(Get_Ration_Output_Label(workingC, ReferenceNum))
            Next
        End If


        ' X is the right edge of fpRecipe plus the grid's left offset and row header width, plus a
        ' 30-pixel gap, so the dialog sits just right of the output labels.
        XPosition = fpRecipe.Left + fpRecipe.Width + fpOutputs.Left +
        fpOutputs.ActiveSheet.RowHeader.Columns(0).Width + 30
        ' If the rectangle of cell (0,0) cannot be read, the Catch branch drops the cell offset
        ' and places the dialog directly under the column header.
        Try
            Dim test As Drawing.Rectangle
            test = fpOutputs.GetCellRectangle(0, 0, 0, 0)

            ' Y adds the parent's top, the main toolbar's top and height, this form's top, the
            ' grid's top, the header row height and the bottom of the first cell, so the dialog
            ' lands just below the first row.
            YPosition = Parent.Top + MainForm.Toolbar.Top + MainForm.Toolbar.Height + Top + fpOutputs.Top +
            fpOutputs.Sheets(0).ColumnHeader.Rows(0).Height + test.Y + test.Height

        Catch ex As Exception
            YPosition = Parent.Top + MainForm.Toolbar.Top + MainForm.Toolbar.Height + Top + fpOutputs.Top +
            fpOutputs.Sheets(0).ColumnHeader.Rows(0).Height
        End Try

        ' dlgSearchROs is a form field; SetUp must run before ShowDialog, which blocks until the
        ' dialog closes.
        dlgSearchROs = New frmSearchRationOutputs(ROs_List, XPosition, YPosition)
        dlgSearchROs.SetUp()
        dlgSearchROs.ShowDialog()

    End Sub


    Private Sub con_tsmReorderROs_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles con_tsmReorderROs.Click, cbtnReorderROs.Click

        ' Only the dialog is opened here; the reordered list comes back through the ROs_Reordered
        ' event handled below.
        dlgReorderROs = New frmReorderRationOutputs(workingC)
        dlgReorderROs.SetUp()
        dlgReorderROs.ShowDialog()

    End Sub


    ''' <summary>
    ''' After a reorder the grid is redrawn, the list is saved under workingC's own Location and
    ''' Name, and every ration shot gets the same list so all views share one order.
    ''' </summary>
    Private Sub dlgReorderROs_ROs_Reordered(ByVal sender As Object, ByVal e As EventArgs) Handles dlgReorderROs.ROs_Reordered

        SetUp_Ration_Outputs()

        FarmDB_Set_Ration_Outputs(workingC.Location, workingC.Name, workingC.RecipeOutputs)
        If RationShots.Count > 0 Then
            For i As Integer = 0 To RationShots.Count - 1
                RationShots(i).Set_Ration_Outputs(workingC.RecipeOutputs)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Saves the current group's output list as the user default for new recipes once the user
    ''' confirms; Cancel leaves everything as it was.
    ''' </summary>
    Private Sub con_tsmSetAsDefaults_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles con_tsmSetAsDefaults.Click, cbtnSetAsDefaults.Click
        Dim msg_resp As MsgBoxResult
        msg_resp = MsgBox(RM.GetString("This action will make the current list of Ration Outputs Settings as the default for all new recipes.") & "  " &
                          RM.GetString("Do you wish to continue?"),
                                MsgBoxStyle.Question + MsgBoxStyle.OkCancel,
                                RM.GetString("Set Current Outputs as Default"))

        If msg_resp = MsgBoxResult.Cancel Then
            Exit Sub

        End If

        ' A new list is built so that later adds, removes or reorders on workingC.RecipeOutputs do
        ' not change User_Default_ROs.
        User_Default_ROs = New List(Of RationOutput)(workingC.RecipeOutputs)
        Save_Default_Ration_Outputs()

        MsgBox(RM.GetString("The new Ration Output defaults have been set."), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, RM.GetString("Ration Output Defaults Set"))
    End Sub

    ''' <summary>
    ''' Applies the saved user defaults to this group: edits the outputs through the shared action
    ''' routine, redraws with SetUp_Output(True), then pushes the same defaults to each ration shot.
    ''' </summary>
    Private Sub con_tsmApplyDefaults_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles con_tsmApplyDefaults.Click, cbtnApplyDefaults.Click
        Dim msg_resp As MsgBoxResult
        msg_resp = MsgBox(RM.GetString("This action will apply the default Ration Outputs Settings to this cattle group.") & "  " &
                          RM.GetString("Do you wish to continue?"),
                                              MsgBoxStyle.Question + MsgBoxStyle.OkCancel,
            RM.GetString("Apply Default Outputs To This Group"))

        If msg_resp = MsgBoxResult.Cancel Then
            Exit Sub

        End If

        ' Uses the form's LocationName and CattleName to name the group, with
        ' workingC.RecipeOutputs as the current list and User_Default_ROs as the new one.
        Action__Edit_Ration_Outputs(LocationName, CattleName, workingC.RecipeOutputs, User_Default_ROs, Action_Caller.Recipe_Screen, True)

        SetUp_Output(True)

        If RationShots.Count > 0 Then
            For i As Integer = 0 To RationShots.Count - 1
                RationShots(i).Set_Ration_Outputs(User_Default_ROs)
            Next
        End If

        MsgBox(RM.GetString("The Ration Outputs have been applied."), MsgBoxStyle.Information, RM.GetString("Current Outputs Applied"))

    End Sub


    ''' <summary>
    ''' Replaces this group's outputs with a freshly built program default list. Only
    ''' SetUp_Ration_Outputs is called afterward; this handler has no loop over RationShots.
    ''' </summary>
    Private Sub con_tsmResetOutputsToJALNENEXDefaults_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles con_tsmResetOutputsToJALNENEXDefaults.Click, cbtnResetOutputsToJALNENEXDefaults.Click
        Dim msg_resp As MsgBoxResult
        msg_resp = MsgBox(RM.GetString("This action will reset the Ration Outputs to the original JALNENEX defaults and apply them to this group.") & "  " &
                          RM.GetString("Do you wish to continue?"),
                                      MsgBoxStyle.Question + MsgBoxStyle.OkCancel,
        RM.GetString("Reset Ration Outputs to JALNENEX Defaults"))

        If msg_resp = MsgBoxResult.Cancel Then
            Exit Sub

        End If

        ' A new list wraps the result of Create_Default_Ration_Outputs before it is passed to the
        ' edit routine.
        Dim new_outputs As New List(Of RationOutput)(Create_Default_Ration_Outputs)
        Action__Edit_Ration_Outputs(LocationName, CattleName, workingC.RecipeOutputs, new_outputs, Action_Caller.Recipe_Screen, True)

        SetUp_Ration_Outputs()

        MsgBox(RM.GetString("The Ration Outputs have been reset and applied."), MsgBoxStyle.Information, RM.GetString("Ration Outputs Reset and Applied"))

    End Sub

    ''' <summary>
    ''' Keeps this group's own outputs and their settings but sorts them into the program default
    ''' order. The outer loop over the defaults fixes the order, and the inner loop picks the
    ''' group's entries with the same Output. E.g. defaults A, B, C and group C, A give A, C. Only
    ''' group outputs whose Output matches a default are carried into the new list.
    ''' </summary>
    Private Sub con_tsmResetOutputsOrderToJALNENEXDefaults_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles con_tsmResetOutputsOrderToJALNENEXDefaults.Click, cbtnResetOutputsOrderToJALNENEXDefaults.Click
        Dim msg_resp As MsgBoxResult

        msg_resp = MsgBox(RM.GetString("This action will reset the order of this group's Ration Outputs to the default order.") & "  " &
                          RM.GetString("Do you wish to continue?"),
                                      MsgBoxStyle.Question + MsgBoxStyle.OkCancel,
                                      RM.GetString("Reset Ration Outputs Order to JALNENEX Defaults"))

        If msg_resp = MsgBoxResult.Cancel Then
            Exit Sub

        End If
        Dim JALNENEX_Outputs As New List(Of RationOutput)(Create_Default_Ration_Outputs)

        Dim new_outputs As New List(Of RationOutput)
        Dim tmp As RationOutput
        For i As Integer = 0 To JALNENEX_Outputs.Count - 1
            'Some Group outputs might still be missing to match JALNENEX_Outputs
            For j As Integer = 0 To workingC.RecipeOutputs.Count - 1
                If workingC.RecipeOutputs(j).Output = JALNENEX_Outputs(i).Output Then
                    tmp = workingC.RecipeOutputs(j)
                    new_outputs.Add(tmp)
                End If
            Next
        Next

        ' The new order is saved first, then set on workingC, then the grid is redrawn; ration
        ' shots are not updated here.
        FarmDB_Set_Ration_Outputs(LocationName, CattleName, new_outputs)
        workingC.Set_Ration_Outputs(new_outputs)
        SetUp_Output(True)


        MsgBox(RM.GetString("The Ration Outputs Order has been reset."), MsgBoxStyle.Information, RM.GetString("Ration Outputs Re-Ordering Complete"))

    End Sub

    ''' <summary>
    ''' Builds the amino acid supplement layout on sheet 1. The units selector and MET/LYS
    ''' Current/Desired/grams Req. headers go in rows 0 to 2, the feed table header in rows 5 and 6,
    ''' then one row per feed in AA_Supp_Fds, then an instruction line. Values are filled in
    ''' afterward by Fill_AA_Supp_Tool_Tab_Data. Nothing is built when
    ''' Ration_Outputs_Calculations_Only is set.
    ''' </summary>
    Public Sub SetUp_AA_Supp_Tool_Tab()

        If Ration_Outputs_Calculations_Only Then
            Exit Sub
        End If

        ' Three-option radio cell whose selected index comes from
        ' My.Settings.AA_Supp_Tool_Units_Index.
        Dim AA_Tool_Headers_Units_CellType As New MultiOptionCellType
        AA_Tool_Headers_Units_CellType.Items = {RM.GetString("% MP"), RM.GetString("grams"), RM.GetString("g/Mcal")}
        AA_Tool_Headers_Units_CellType.Orientation = RadioOrientation.Horizontal

        Dim light_solid_line_border As New LineBorder(Color.Black, 1)
        Dim white_line_border As New LineBorder(Color.White, 1)

        Dim AA_Name_Font As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
        Dim Feed_Name_Font As New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Bold)
        Dim Instructions_Font As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)
        ' One instance of each button type is shared by every feed row.
        Dim feed_delete_ButtonCellType As New ButtonCellType
        Dim tool_use_ButtonCellType As New ButtonCellType

        feed_delete_ButtonCellType.TwoState = False
        feed_delete_ButtonCellType.Text = "X"
        tool_use_ButtonCellType.TwoState = False
        tool_use_ButtonCellType.Text = RM.GetString("USE")


        ' RowIndex and ColIndex act as a moving cursor; each block below sets them to fixed
        ' positions before using them.
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        RowIndex = 0
        ColIndex = 1
        'CALC TAB

        With fpOutputs.Sheets(1)
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .ColumnHeader.Visible = False
            .RowHeader.Visible = False

            If Not IsNothing(workingC) Then
                ' Needs 8 layout rows, one per feed and 3 more for the gap and instruction, with
                ' at least 20 rows; e.g. 5 feeds gives max(16, 20) = 20 and 12 feeds gives 23.
                .Rows.Count = Math.Max(8 + workingC.AA_Supp_Fds.Count + 3, 20)
            Else
                .Rows.Count = 20
            End If

            ' Twelve columns, indexes 0 to 11; feed rows reach column 10 at most.
            .Columns.Count = 7 + 4 + 1

            ' Clearing and locking the whole sheet first means only the cells unlocked below can
            ' be edited or clicked: the units selector, the delete buttons and the USE buttons.
            .ClearRange(0, 0, .Rows.Count - 1, .Columns.Count - 1, False)

            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).Locked = True

            .Columns(0).Width = 20

            .Cells(RowIndex, ColIndex).Text = RM.GetString("Units")
            .Cells(RowIndex, ColIndex).Font = AA_Name_Font
            .Cells(RowIndex, ColIndex).ColumnSpan = 3
            .Cells(RowIndex, ColIndex).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(RowIndex + 1, ColIndex).CellType = AA_Tool_Headers_Units_CellType
            .Cells(RowIndex + 1, ColIndex).Value = My.Settings.AA_Supp_Tool_Units_Index
            .Cells(RowIndex + 1, ColIndex).ColumnSpan = 3
            ' The units selector is the only editable input in the top block.
            .Cells(RowIndex + 1, ColIndex).Locked = False

            ' Moves to column 6: MET and LYS labels go down column 6 in rows 1 and 2, and the
            ' Current, Desired and grams Req. headers go across columns 7 to 9 in row 0.
            ColIndex = ColIndex + 5

            .Cells(RowIndex + 1, ColIndex).Text = RM.GetString("MET")
            .Cells(RowIndex + 1, ColIndex).Font = AA_Name_Font
            .Cells(RowIndex + 2, ColIndex).Text = RM.GetString("LYS")
            .Cells(RowIndex + 2, ColIndex).Font = AA_Name_Font
            .Cells(RowIndex, ColIndex + 1).Text = RM.GetString("Current")
            .Cells(RowIndex, ColIndex + 1).Font = AA_Name_Font
            .Cells(RowIndex, ColIndex + 2).Text = RM.GetString("Desired")
            .Cells(RowIndex, ColIndex + 2).Font = AA_Name_Font
            .Cells(RowIndex, ColIndex + 3).Text = RM.GetString("grams Req.")
            .Cells(RowIndex, ColIndex + 3).Font = AA_Name_Font
            .Cells(RowIndex, ColIndex, RowIndex + 2, ColIndex + 3).HorizontalAlignment = CellHorizontalAlignment.Center

            ' Feed table header at row 5: Feed spans columns 1 to 4 over rows 5 and 6, MET spans
            ' columns 5 to 7 and LYS spans 8 to 10, with unit labels in row 6.
            RowIndex = 0
            RowIndex = RowIndex + 5
            ColIndex = 0

            .Cells(RowIndex, ColIndex + 5).Text = RM.GetString("MET")
            .Cells(RowIndex, ColIndex + 5).Font = AA_Name_Font
            .Cells(RowIndex, ColIndex + 5).ColumnSpan = 3
            .Cells(RowIndex, ColIndex + 5).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(RowIndex, ColIndex + 8).Text = RM.GetString("LYS")
            .Cells(RowIndex, ColIndex + 8).Font = AA_Name_Font
            .Cells(RowIndex, ColIndex + 8).ColumnSpan = 3
            .Cells(RowIndex, ColIndex + 8).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(RowIndex, ColIndex + 1).Text = RM.GetString("Feed")
            .Cells(RowIndex, ColIndex + 1).Font = AA_Name_Font
            .Cells(RowIndex, ColIndex + 1).ColumnSpan = 4
            .Cells(RowIndex, ColIndex + 1).RowSpan = 2
            .Cells(RowIndex, ColIndex + 1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(RowIndex, ColIndex + 1).VerticalAlignment = CellVerticalAlignment.Center
            ' The amount label follows the Metric setting; the same check repeats for the LYS side
            ' below.
            If My.Settings.Metric Then
                .Cells(RowIndex + 1, ColIndex + 5).Text = RM.GetString("kg/day")
            Else
                .Cells(RowIndex + 1, ColIndex + 5).Text = RM.GetString("lbs/day")
            End If
            .Cells(RowIndex + 1, ColIndex + 5).Font = AA_Name_Font
            .Cells(RowIndex + 1, ColIndex + 5).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(RowIndex + 1, ColIndex + 6).Text = RM.GetString("$/hd")
            .Cells(RowIndex + 1, ColIndex + 6).Font = AA_Name_Font
            .Cells(RowIndex + 1, ColIndex + 6).HorizontalAlignment = CellHorizontalAlignment.Center
            If My.Settings.Metric Then
                .Cells(RowIndex + 1, ColIndex + 8).Text = RM.GetString("kg/day")
            Else
                .Cells(RowIndex + 1, ColIndex + 8).Text = RM.GetString("lbs/day")
            End If
            .Cells(RowIndex + 1, ColIndex + 8).Font = AA_Name_Font
            .Cells(RowIndex + 1, ColIndex + 8).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(RowIndex + 1, ColIndex + 9).Text = RM.GetString("$/hd")
            .Cells(RowIndex + 1, ColIndex + 9).Font = AA_Name_Font
            .Cells(RowIndex + 1, ColIndex + 9).HorizontalAlignment = CellHorizontalAlignment.Center

            ' Leaves RowIndex at 6 so the increment inside the loop puts the first feed on row 7.
            RowIndex = RowIndex + 1

            If Not IsNothing(workingC) Then
                If workingC.AA_Supp_Fds.Count > 0 Then
                    ' Each feed row has a delete button (column 0) and the feed name across
                    ' columns 1 to 4, both tagged with the feed ID. MET amount and cost sit in
                    ' columns 5 and 6 with a USE button tagged "MET" in column 7, and LYS amount
                    ' and cost in 8 and 9 with a USE button tagged "LYS" in 10.
                    For i As Integer = 0 To workingC.AA_Supp_Fds.Count - 1
                        RowIndex = RowIndex + 1
                        .Cells(RowIndex, ColIndex).CellType = feed_delete_ButtonCellType
                        .Cells(RowIndex, ColIndex).Tag = workingC.AA_Supp_Fds(i).ID
                        .Cells(RowIndex, ColIndex).Locked = False
                        .Cells(RowIndex, ColIndex).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(RowIndex, ColIndex).VerticalAlignment = CellVerticalAlignment.Center
                        .Cells(RowIndex, ColIndex + 1).Text = "    " & GetSimplestFeedID(workingC.AA_Supp_Fds(i).ID)
                        .Cells(RowIndex, ColIndex + 1).Tag = workingC.AA_Supp_Fds(i).ID
                        .Cells(RowIndex, ColIndex + 1).ColumnSpan = 4
                        .Cells(RowIndex, ColIndex + 1).Locked = True
                        .Cells(RowIndex, ColIndex + 1).HorizontalAlignment = CellHorizontalAlignment.Left
                        .Cells(RowIndex, ColIndex + 1).VerticalAlignment = CellVerticalAlignment.Center
                        .Cells(RowIndex, ColIndex + 5).Locked = True
                        .Cells(RowIndex, ColIndex + 5).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(RowIndex, ColIndex + 5).VerticalAlignment = CellVerticalAlignment.Center
                        .Cells(RowIndex, ColIndex + 6).Locked = True
                        .Cells(RowIndex, ColIndex + 6).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(RowIndex, ColIndex + 6).VerticalAlignment = CellVerticalAlignment.Center


                        .Cells(RowIndex, ColIndex + 7).CellType = tool_use_ButtonCellType
                        .Cells(RowIndex, ColIndex + 7).Tag = "MET"
                        .Cells(RowIndex, ColIndex + 7).Locked = False
                        .Cells(RowIndex, ColIndex + 7).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(RowIndex, ColIndex + 7).VerticalAlignment = CellVerticalAlignment.Center
                        .Cells(RowIndex, ColIndex + 8).Locked = True
                        .Cells(RowIndex, ColIndex + 8).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(RowIndex, ColIndex + 8).VerticalAlignment = CellVerticalAlignment.Center
                        .Cells(RowIndex, ColIndex + 9).Locked = True
                        .Cells(RowIndex, ColIndex + 9).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(RowIndex, ColIndex + 9).VerticalAlignment = CellVerticalAlignment.Center
                        .Cells(RowIndex, ColIndex + 10).CellType = tool_use_ButtonCellType
                        .Cells(RowIndex, ColIndex + 10).Tag = "LYS"
                        .Cells(RowIndex, ColIndex + 10).Locked = False
                        .Cells(RowIndex, ColIndex + 10).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(RowIndex, ColIndex + 10).VerticalAlignment = CellVerticalAlignment.Center

                    Next i

                    ' Text below the last feed row is reset and locked so no stale content is left
                    ' from an earlier layout.
                    For k As Integer = RowIndex + 1 To .Rows.Count - 1
                        For n As Integer = 0 To .Columns.Count - 1
                            .Cells(k, n).ResetText()
                            .Cells(k, n).Locked = True
                        Next n
                    Next k
                Else
                    ' With no feeds, five blank name rows (7 to 11) are reserved with the same
                    ' 4-column span so the table keeps its shape.
                    For j As Integer = 0 To 4

                        RowIndex = RowIndex + 1

                        .Cells(RowIndex, ColIndex + 1).ColumnSpan = 4
                        .Cells(RowIndex, ColIndex + 1).Locked = True

                    Next j
                End If
            Else
                For j As Integer = 0 To 4

                    RowIndex = RowIndex + 1

                    .Cells(RowIndex, ColIndex + 1).ColumnSpan = 4
                    .Cells(RowIndex, ColIndex + 1).Locked = True

                Next j
            End If

            ' The instruction goes three rows below the last table row; e.g. 2 feeds end on row 8,
            ' so it lands on row 11, which fits since 8 + 2 + 3 = 13 is raised to 20 rows. With no
            ' feeds it lands on row 14.
            RowIndex = RowIndex + 3

            .Cells(RowIndex, 1).Text = RM.GetString("Select feeds to use by clicking the IMPORT button to the right.") & "       ----------->"
            .Cells(RowIndex, 1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(RowIndex, 1).Font = Feed_Name_Font
            ' Spans from column 1 across Columns.Count - 2 = 10 columns, i.e. columns 1 to 10.
            .Cells(RowIndex, 1).ColumnSpan = .Columns.Count - 2
            RowIndex = RowIndex + 1


            ' RowIndex was just advanced past the instruction, so clearing starts two rows below
            ' it.
            For k As Integer = RowIndex + 1 To .Rows.Count - 1
                For n As Integer = 0 To .Columns.Count - 1
                    .Cells(k, n).ResetText()
                    .Cells(k, n).Locked = True
                Next n
            Next k

            ' Column 0 holds only the delete button, so it stays narrow while every other column
            ' gets a fixed 75.
            .Columns(0).Width = 20

            For i As Integer = 1 To .Columns.Count - 1
                .Columns(i).Width = 75
            Next

        End With

        ' Must come after the layout, since the ClearRange at the top of this method would
        ' otherwise wipe any filled values.
        Call Fill_AA_Supp_Tool_Tab_Data()

        Call AppearanceFunctions.ExtendColumn(fpOutputs, 999, 1, False)

    End Sub

End Class

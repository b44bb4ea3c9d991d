Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Creates, copies, deletes and edits mix output templates: which mix outputs a template holds,
''' in what order, with their safe and working limits and whether each is in the optimization and
''' shown. Templates are the files in the mix output templates folder (MO_Templates).
''' </summary>
Public Class frmMixOutputTemplateDesigner

    ''' <summary>
    ''' The template shown in the grid, or Nothing when none is selected. Read_Grid writes the grid
    ''' back into its MOs.
    ''' </summary>
    Private MO_Template As clsMixOutputTemplate
    ''' <summary>
    ''' The default outputs: the source of the "other outputs" list and of the starting limits for
    ''' any output added to a template.
    ''' </summary>
    Private All_MOs As List(Of MixOutput)
    Private Edits_Made As Boolean = False
    ''' <summary>
    ''' While True, Set_Edited and cboTemplate_SelectedIndexChanged ignore events raised by filling
    ''' or reselecting controls from code.
    ''' </summary>
    Private SettingUp As Boolean = False

    ''' <summary>
    ''' Grid column indexes; they must match the designer's column order. CellValidating treats
    ''' ciSafeMin through ciSafeMax (1 to 4) as one numeric range.
    ''' </summary>
    Private Const ciOutput As Integer = 0
    Private Const ciSafeMin As Integer = 1
    Private Const ciMin As Integer = 2
    Private Const ciMax As Integer = 3
    Private Const ciSafeMax As Integer = 4
    Private Const ciInOpt As Integer = 5
    Private Const ciVisible As Integer = 6

    Public Sub New()
        InitializeComponent()

        Text = RM.GetString("Mix Outputs Template Designer")
        lblTemplate.Text = RM.GetString("Template") & ":"
        lblAvailable.Text = RM.GetString("Other Mix Outputs") & ":"
        btnCreate.Text = RM.GetString("Create")
        btnCopy.Text = RM.GetString("Copy")
        btnDelete.Text = RM.GetString("Delete")
        btnAdd.Text = "< " & RM.GetString("Add")
        btnRemove.Text = RM.GetString("Remove")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnSave.Text = RM.GetString("Save")
        btnClose.Text = RM.GetString("Close")
        dgvOutputs.Columns(ciOutput).HeaderText = RM.GetString("Output")
        dgvOutputs.Columns(ciSafeMin).HeaderText = RM.GetString("Safe Min")
        dgvOutputs.Columns(ciMin).HeaderText = RM.GetString("Min")
        dgvOutputs.Columns(ciMax).HeaderText = RM.GetString("Max")
        dgvOutputs.Columns(ciSafeMax).HeaderText = RM.GetString("Safe Max")
        dgvOutputs.Columns(ciInOpt).HeaderText = RM.GetString("In Opt.")
        dgvOutputs.Columns(ciVisible).HeaderText = RM.GetString("Show")

        ' A stored width of 0 means no size has been saved yet, so the default start position is
        ' kept.
        If My.Settings.MO_Template_Designer_Screen_Size.Width > 0 Then
            StartPosition = FormStartPosition.Manual
            Size = My.Settings.MO_Template_Designer_Screen_Size
            Location = My.Settings.MO_Template_Designer_Screen_Location
        End If

        All_MOs = Create_Default_Mix_Outputs()
        ' The shared template list is created when missing so that Add, Exists and the loop in
        ' SetUp_Templates can use it.
        If MO_Templates Is Nothing Then MO_Templates = New List(Of clsMixOutputTemplate)
        SetUp_Templates("")
    End Sub

    ''' <summary>
    ''' Refills the combo without reacting, then selects an item with SettingUp off, so
    ''' SelectedIndexChanged loads that template through Show_Template. MO_Template is cleared first
    ''' so the same-name check does not skip the load and Check_Save asks nothing.
    ''' </summary>
    Private Sub SetUp_Templates(ByVal TemplateName As String)
        SettingUp = True
        cboTemplate.Items.Clear()
        For Each T As clsMixOutputTemplate In MO_Templates
            cboTemplate.Items.Add(T.Name)
        Next
        SettingUp = False
        MO_Template = Nothing
        ' A name not in the list falls back to the first template. An empty list shows no template
        ' and disables the editing buttons.
        If TemplateName <> "" AndAlso cboTemplate.Items.Contains(TemplateName) Then
            cboTemplate.SelectedItem = TemplateName
        ElseIf cboTemplate.Items.Count > 0 Then
            cboTemplate.SelectedIndex = 0
        Else
            Show_Template(Nothing)
        End If
    End Sub

    Private Sub Show_Template(ByVal T As clsMixOutputTemplate)
        MO_Template = T
        dgvOutputs.Rows.Clear()
        lstAvailable.Items.Clear()
        If T IsNot Nothing Then
            For Each MO As MixOutput In T.MOs
                dgvOutputs.Rows.Add(Get_Mix_Output_Label_DM(MO.Output), MO.SafeMinVal, MO.MinVal, MO.MaxVal, MO.SafeMaxVal, MO.InOpt, MO.Visible)
                ' The row Tag holds the output key, while the first cell holds only its label.
                ' Read_Grid and Fill_Available read the key from Tag.
                dgvOutputs.Rows(dgvOutputs.Rows.Count - 1).Tag = MO.Output
            Next
            Fill_Available()
        End If
        Dim Have As Boolean = T IsNot Nothing
        btnCopy.Enabled = Have
        btnDelete.Enabled = Have
        btnAdd.Enabled = Have
        btnRemove.Enabled = Have
        btnUp.Enabled = Have
        btnDown.Enabled = Have
        ' Cleared last, so anything raised while rows were added does not count as an edit.
        Edits_Made = False
        btnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Lists each default output whose key is not on a grid row. Items are key/label pairs, with
    ''' the label shown through DisplayMember.
    ''' </summary>
    Private Sub Fill_Available()
        Dim InTemplate As New List(Of String)
        For Each Row As DataGridViewRow In dgvOutputs.Rows
            InTemplate.Add(CStr(Row.Tag))
        Next
        lstAvailable.Items.Clear()
        For Each MO As MixOutput In All_MOs
            If Not InTemplate.Contains(MO.Output) Then lstAvailable.Items.Add(New KeyValuePair(Of String, String)(MO.Output, Get_Mix_Output_Label_DM(MO.Output)))
        Next
        lstAvailable.DisplayMember = "Value"
    End Sub

    Private Sub Set_Edited()
        If SettingUp Then Exit Sub
        Edits_Made = True
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Puts the grid back into the template's outputs.
    ''' </summary>
    Private Function Read_Grid() As Boolean
        ' EndEdit commits the cell being edited and returns False when CellValidating cancels it.
        ' Nothing is read then, so an unparsable limit never reaches the template.
        If Not dgvOutputs.EndEdit() Then Return False
        Dim MOs As New List(Of MixOutput)
        For Each Row As DataGridViewRow In dgvOutputs.Rows
            Dim MO As New MixOutput
            MO.Output = CStr(Row.Tag)
            MO.SafeMinVal = CSng(Row.Cells(ciSafeMin).Value)
            MO.MinVal = CSng(Row.Cells(ciMin).Value)
            MO.MaxVal = CSng(Row.Cells(ciMax).Value)
            MO.SafeMaxVal = CSng(Row.Cells(ciSafeMax).Value)
            MO.InOpt = CBool(Row.Cells(ciInOpt).Value)
            MO.Visible = CBool(Row.Cells(ciVisible).Value)
            MOs.Add(MO)
        Next
        ' The list is replaced as a whole, so the grid's row order becomes the template's output
        ' order.
        MO_Template.MOs = MOs
        Return True
    End Function

    Private Sub Save_Template()
        If MO_Template Is Nothing OrElse Not Read_Grid() Then Exit Sub
        Save_Mix_Outputs_Template(MO_Template)
        Edits_Made = False
        btnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Asks whether to save unsaved changes; returns False when the user cancels.
    ''' </summary>
    Private Function Check_Save() As Boolean
        ' Yes saves, No discards; both clear Edits_Made and return True, so the caller goes on.
        ' Only Cancel returns False.
        If Not Edits_Made OrElse MO_Template Is Nothing Then Return True
        Select Case MsgBox(RM.GetString("Save the changes made to this template?"), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, Text)
            Case MsgBoxResult.Yes
                Save_Template()
            Case MsgBoxResult.Cancel
                Return False
        End Select
        Edits_Made = False
        Return True
    End Function

    Private Sub cboTemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTemplate.SelectedIndexChanged
        If SettingUp OrElse cboTemplate.SelectedIndex < 0 Then Exit Sub
        ' Choosing the template already shown does nothing, so no save prompt appears.
        If MO_Template IsNot Nothing AndAlso MO_Template.Name = CStr(cboTemplate.SelectedItem) Then Exit Sub
        If Not Check_Save() Then
            SettingUp = True
            ' On Cancel the previous template is selected again, with SettingUp set so this
            ' handler does not run again.
            cboTemplate.SelectedItem = MO_Template.Name
            SettingUp = False
            Exit Sub
        End If
        SettingUp = True
        Show_Template(Get_Mix_Outputs_Template(CStr(cboTemplate.SelectedItem)))
        SettingUp = False
    End Sub

    Private Function Ask_Name(ByVal Title As String) As String
        Do
            ' Repeats until a valid name is entered. A blank or whitespace entry returns "", which
            ' callers treat as cancel. The name becomes a file name, so invalid file characters
            ' are refused and duplicates are compared ignoring case.
            Dim Name As String = InputBox(RM.GetString("Enter the name for the new template."), Title)
            If Trim(Name) = "" Then Return ""
            If Name.IndexOfAny(IO.Path.GetInvalidFileNameChars) >= 0 Then
                MsgBox(RM.GetString("The name you entered is invalid.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Invalid Template Name"))
            ElseIf MO_Templates.Exists(Function(T) String.Equals(T.Name, Name, StringComparison.OrdinalIgnoreCase)) Then
                MsgBox(RM.GetString("A template with this name already exists.") & "  " & RM.GetString("Please select another."), MsgBoxStyle.Information, RM.GetString("Invalid Template Name"))
            Else
                Return Name
            End If
        Loop
    End Function

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        If Not Check_Save() Then Exit Sub
        Dim Name As String = Ask_Name(RM.GetString("Create Mix Outputs Template"))
        If Name = "" Then Exit Sub
        ' A new template starts with the default mix outputs.
        Dim T As New clsMixOutputTemplate(Name, MO_Template_Version, Create_Default_Mix_Outputs())
        ' The file is written before the template joins the list; SetUp_Templates then selects it
        ' by name.
        Save_Mix_Outputs_Template(T)
        MO_Templates.Add(T)
        SetUp_Templates(Name)
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        If MO_Template Is Nothing OrElse Not Check_Save() Then Exit Sub
        Dim Name As String = Ask_Name(RM.GetString("Copy Current Template"))
        If Name = "" Then Exit Sub
        ' Copies MO_Template as held in memory. Grid edits reach it only if they were saved
        ' through Check_Save.
        Dim T As New clsMixOutputTemplate(MO_Template, Name)
        Save_Mix_Outputs_Template(T)
        MO_Templates.Add(T)
        SetUp_Templates(Name)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If MO_Template Is Nothing Then Exit Sub
        If MsgBox(RM.GetString("This action will permanently delete the current Mix Outputs Template:") & "  " & MO_Template.Name & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?"),
                  MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, RM.GetString("Delete Mix Outputs Template?")) = MsgBoxResult.No Then Exit Sub
        ' Template files are found by folder, name and the .jalnenex_mo_template extension.
        Dim TemplatePath As String = MO_Templates_Folder_Path & "\" & MO_Template.Name & ".jalnenex_mo_template"
        Try
            My.Computer.FileSystem.DeleteFile(TemplatePath)
        Catch ex As Exception
            MsgBox(RM.GetString("The file for this template file could not be deleted:") & vbCrLf & vbCrLf & vbTab & TemplatePath, MsgBoxStyle.Information, RM.GetString("Could Not Delete Template File"))
        End Try
        ' The template leaves the list even if its file could not be deleted. MO_Template is then
        ' cleared so SetUp_Templates neither prompts nor skips the reload.
        MO_Templates.Remove(MO_Template)
        MO_Template = Nothing
        SetUp_Templates("")
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If MO_Template Is Nothing OrElse lstAvailable.SelectedIndex < 0 Then Exit Sub
        Dim Key As String = CType(lstAvailable.SelectedItem, KeyValuePair(Of String, String)).Key
        ' The added row takes the default output's limits and flags.
        For Each MO As MixOutput In All_MOs
            If MO.Output = Key Then
                dgvOutputs.Rows.Add(Get_Mix_Output_Label_DM(MO.Output), MO.SafeMinVal, MO.MinVal, MO.MaxVal, MO.SafeMaxVal, MO.InOpt, MO.Visible)
                dgvOutputs.Rows(dgvOutputs.Rows.Count - 1).Tag = MO.Output
                Exit For
            End If
        Next
        Fill_Available()
        Set_Edited()
    End Sub

    Private Sub lstAvailable_DoubleClick(sender As Object, e As EventArgs) Handles lstAvailable.DoubleClick
        btnAdd.PerformClick()
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' CurrentRow is Nothing when the grid is empty.
        If dgvOutputs.CurrentRow Is Nothing Then Exit Sub
        dgvOutputs.Rows.RemoveAt(dgvOutputs.CurrentRow.Index)
        Fill_Available()
        Set_Edited()
    End Sub

    ''' <summary>
    ''' Offset -1 moves the current row up and 1 moves it down; for example, row 0 with -1 stops at
    ''' the bounds check. The row is removed and reinserted, then made current again so repeated
    ''' clicks keep moving the same row.
    ''' </summary>
    Private Sub Move_Selected(ByVal Offset As Integer)
        If dgvOutputs.CurrentRow Is Nothing OrElse Not dgvOutputs.EndEdit() Then Exit Sub
        Dim i As Integer = dgvOutputs.CurrentRow.Index
        If i + Offset < 0 OrElse i + Offset >= dgvOutputs.Rows.Count Then Exit Sub
        Dim Row As DataGridViewRow = dgvOutputs.Rows(i)
        dgvOutputs.Rows.RemoveAt(i)
        dgvOutputs.Rows.Insert(i + Offset, Row)
        dgvOutputs.CurrentCell = dgvOutputs.Rows(i + Offset).Cells(ciOutput)
        Set_Edited()
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub dgvOutputs_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvOutputs.CellValidating
        ' Only the four limit columns are checked; the label and check box columns are skipped.
        If e.ColumnIndex < ciSafeMin OrElse e.ColumnIndex > ciSafeMax Then Exit Sub
        Dim v As Single
        If Not Single.TryParse(CStr(e.FormattedValue), v) Then
            MsgBox(RM.GetString("Please enter a number."), MsgBoxStyle.Information, Text)
            ' Cancelling keeps the user in the cell until a number is entered, which also makes
            ' EndEdit return False.
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvOutputs_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvOutputs.CellValueChanged
        ' RowIndex -1 is the header row and is not an edit.
        If e.RowIndex >= 0 Then Set_Edited()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Save_Template()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub frmMixOutputTemplateDesigner_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the save prompt keeps the form open and leaves the stored size and place
        ' unchanged.
        If Not Check_Save() Then
            e.Cancel = True
            Exit Sub
        End If
        ' Size and place are kept for the next opening.
        My.Settings.MO_Template_Designer_Screen_Size = Size
        My.Settings.MO_Template_Designer_Screen_Location = Location
        My.Settings.Save()
    End Sub

End Class

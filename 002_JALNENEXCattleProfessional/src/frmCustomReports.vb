Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Creates and edits custom reports: a custom report is a named list of group inputs and
''' ration outputs, with or without the ration, saved as a file in the custom reports folder.
''' </summary>
Public Class frmCustomReports

    ''' <summary>
    ''' The group whose inputs and outputs are offered; it is used only to build the available list.
    ''' </summary>
    Private C As clsCattle
    ''' <summary>
    ''' The report being edited, or Nothing when there are none; its Outputs and lstReportOutputs
    ''' are kept index for index.
    ''' </summary>
    Private CR As clsCustomReport
    ' The inputs and outputs a report can list, by key, with their labels.
    Private AvailableKeys As New List(Of String)
    ''' <summary>
    ''' Key to label; the first source to supply a key keeps it, so inputs win over outputs.
    ''' </summary>
    Private Labels As New Dictionary(Of String, String)
    ''' <summary>
    ''' Set by Set_Edited, cleared by Show_Report and by a successful save; Check_Save asks only
    ''' while it is True.
    ''' </summary>
    Private Edits_Made As Boolean = False
    ''' <summary>
    ''' True while the combo is refilled or reset, so cboReport_SelectedIndexChanged ignores those
    ''' changes.
    ''' </summary>
    Private SettingUp As Boolean = False

    Public Sub New(ByVal C As clsCattle)
        InitializeComponent()
        Me.C = C

        Text = RM.GetString("Custom Reports")
        lblReport.Text = RM.GetString("Report") & ":"
        lblAvailable.Text = RM.GetString("Available Inputs and Outputs") & ":"
        lblReportOutputs.Text = RM.GetString("In this Report") & ":"
        btnNew.Text = RM.GetString("New")
        btnCopy.Text = RM.GetString("Copy")
        btnDelete.Text = RM.GetString("Delete")
        btnAdd.Text = RM.GetString("Add") & " >"
        btnRemove.Text = "< " & RM.GetString("Remove")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        chkShowRation.Text = RM.GetString("Show the ration")
        btnSave.Text = RM.GetString("Save")
        btnClose.Text = RM.GetString("Close")

        ' Inputs are read before outputs, so a key present in both is listed once with its input
        ' label; AvailableKeys and lstAvailable share indices, which btnAdd_Click relies on.
        For Each Source As Dictionary(Of String, String) In {Get_Custom_Report_Available_Inputs(C), Get_Custom_Report_Available_Outputs(C)}
            For Each Key As String In Source.Keys
                If Not Labels.ContainsKey(Key) Then
                    Labels.Add(Key, Source(Key))
                    AvailableKeys.Add(Key)
                    lstAvailable.Items.Add(Source(Key))
                End If
            Next
        Next

        ' Opens on the first saved report, if there is one.
        Fill_Reports("")
    End Sub

    ''' <summary>
    ''' Reloads the report names and selects SelName if it is listed, else the first name; with no
    ''' reports the editor is emptied.
    ''' </summary>
    Private Sub Fill_Reports(ByVal SelName As String)
        SettingUp = True
        cboReport.Items.Clear()
        For Each Name As String In Get_Custom_Reports()
            cboReport.Items.Add(Name)
        Next
        ' Cleared before selecting, so the selection below does reach the handler that loads the
        ' report.
        SettingUp = False
        If SelName <> "" AndAlso cboReport.Items.Contains(SelName) Then
            cboReport.SelectedItem = SelName
        ElseIf cboReport.Items.Count > 0 Then
            cboReport.SelectedIndex = 0
        Else
            ' An empty combo raises no selection change, so the editor is cleared directly.
            Show_Report(Nothing)
        End If
    End Sub

    Private Sub Show_Report(ByVal newCR As clsCustomReport)
        CR = newCR
        lstReportOutputs.Items.Clear()
        If CR IsNot Nothing Then
            For Each Key As String In CR.Outputs
                ' A key with no label among this group's inputs and outputs is shown by the key
                ' itself.
                lstReportOutputs.Items.Add(If(Labels.ContainsKey(Key), Labels(Key), Key))
            Next
            ' CR is already the new report here, so the CheckedChanged handler finds equal values
            ' and marks no edit.
            chkShowRation.Checked = CR.Show_Ration
        End If
        Dim HaveReport As Boolean = CR IsNot Nothing
        btnCopy.Enabled = HaveReport
        btnDelete.Enabled = HaveReport
        btnAdd.Enabled = HaveReport
        btnRemove.Enabled = HaveReport
        btnUp.Enabled = HaveReport
        btnDown.Enabled = HaveReport
        chkShowRation.Enabled = HaveReport
        Edits_Made = False
        btnSave.Enabled = False
    End Sub

    Private Sub Set_Edited()
        Edits_Made = True
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Asks whether to save unsaved changes; returns False when the user cancels.
    ''' </summary>
    Private Function Check_Save() As Boolean
        ' Nothing to ask when there are no edits or no report.
        If Not Edits_Made OrElse CR Is Nothing Then Return True
        Select Case MsgBox(RM.GetString("Save the changes made to this custom report?"), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, Text)
            Case MsgBoxResult.Yes
                Save_Report()
            Case MsgBoxResult.Cancel
                Return False
        End Select
        ' Reached on Yes or No; on No the edits are dropped by clearing the flag, and the
        ' in-memory CR is reloaded at the next selection.
        Edits_Made = False
        Return True
    End Function

    Private Sub Save_Report()
        CR.Show_Ration = chkShowRation.Checked
        Dim Result As String = Save_Custom_Report(CR)
        If Result <> "OK" Then
            MsgBox(RM.GetString("The custom report could not be saved.") & "  (" & Result & ")", MsgBoxStyle.Information, Text)
        Else
            Edits_Made = False
            btnSave.Enabled = False
        End If
    End Sub

    Private Sub cboReport_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReport.SelectedIndexChanged
        If SettingUp OrElse cboReport.SelectedIndex < 0 Then Exit Sub
        ' Picking the report already shown does nothing.
        If CR IsNot Nothing AndAlso CR.Name = CStr(cboReport.SelectedItem) Then Exit Sub
        If Not Check_Save() Then
            ' On Cancel the combo goes back to the current report with the handler muted, so the
            ' edits stay on screen.
            SettingUp = True
            cboReport.SelectedItem = CR.Name
            SettingUp = False
            Exit Sub
        End If
        Show_Report(Get_Custom_Report(CStr(cboReport.SelectedItem)))
    End Sub

    Private Function Ask_Name(ByVal Title As String) As String
        ' InputBox gives "" on Cancel, which is handled like a blank name.
        Dim Name As String = Trim(InputBox(RM.GetString("Enter the name of the custom report") & ":", Title))
        If Name = "" Then Return ""
        If Get_Custom_Reports().Contains(Name) Then
            MsgBox(RM.GetString("A custom report with this name already exists."), MsgBoxStyle.Information, Title)
            Return ""
        End If
        Return Name
    End Function

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If Not Check_Save() Then Exit Sub
        Dim Name As String = Ask_Name(RM.GetString("New Custom Report"))
        If Name = "" Then Exit Sub
        ' The new, empty report is saved at once so that Fill_Reports finds it; any result other
        ' than "OK" is shown as a name problem.
        If Save_Custom_Report(New clsCustomReport(Name)) <> "OK" Then
            MsgBox(RM.GetString("InvalidCharactersUsed"), MsgBoxStyle.Information, RM.GetString("New Custom Report"))
            Exit Sub
        End If
        Fill_Reports(Name)
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        ' Unsaved edits are settled, saved or dropped, before the copy is made.
        If CR Is Nothing OrElse Not Check_Save() Then Exit Sub
        Dim Name As String = Ask_Name(RM.GetString("Copy Custom Report"))
        If Name = "" Then Exit Sub
        Copy_Custom_Report(CR.Name, Name)
        Fill_Reports(Name)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If CR Is Nothing Then Exit Sub
        If MsgBox(RM.GetString("Delete this custom report?") & vbCrLf & vbCrLf & vbTab & CR.Name, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, Text) = MsgBoxResult.Cancel Then Exit Sub
        Delete_Custom_Report(CR.Name)
        ' Cleared first, so the selection made by Fill_Reports neither matches the deleted name
        ' nor asks to save it.
        CR = Nothing
        Fill_Reports("")
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If CR Is Nothing OrElse lstAvailable.SelectedIndex < 0 Then Exit Sub
        ' Valid because AvailableKeys and lstAvailable were filled in the same order.
        Dim Key As String = AvailableKeys(lstAvailable.SelectedIndex)
        ' A key already in the report is not added twice.
        If CR.Outputs.Contains(Key) Then Exit Sub
        CR.Add_Output(Key)
        lstReportOutputs.Items.Add(Labels(Key))
        lstReportOutputs.SelectedIndex = lstReportOutputs.Items.Count - 1
        Set_Edited()
    End Sub

    Private Sub lstAvailable_DoubleClick(sender As Object, e As EventArgs) Handles lstAvailable.DoubleClick
        btnAdd.PerformClick()
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Dim i As Integer = lstReportOutputs.SelectedIndex
        If CR Is Nothing OrElse i < 0 Then Exit Sub
        ' The report list and the on-screen list drop the same index, keeping them paired.
        CR.Delete_Output(i)
        lstReportOutputs.Items.RemoveAt(i)
        ' Keeps the selection at the same position, or on the new last item: with 3 items,
        ' removing index 2 selects index 1.
        If lstReportOutputs.Items.Count > 0 Then lstReportOutputs.SelectedIndex = Math.Min(i, lstReportOutputs.Items.Count - 1)
        Set_Edited()
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        Dim i As Integer = lstReportOutputs.SelectedIndex
        ' Refuses moves past either end: Offset -1 at index 0 gives -1, and Offset 1 at the last
        ' index gives Count.
        If CR Is Nothing OrElse i < 0 OrElse i + Offset < 0 OrElse i + Offset >= CR.Outputs.Count Then Exit Sub
        Dim Key As String = CR.Outputs(i)
        ' The key and the list item are moved by the same remove-and-insert, so both lists keep
        ' their pairing.
        CR.Outputs.RemoveAt(i)
        CR.Outputs.Insert(i + Offset, Key)
        Dim Itm As Object = lstReportOutputs.Items(i)
        lstReportOutputs.Items.RemoveAt(i)
        lstReportOutputs.Items.Insert(i + Offset, Itm)
        lstReportOutputs.SelectedIndex = i + Offset
        Set_Edited()
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub chkShowRation_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowRation.CheckedChanged
        ' Compared with the report's stored value, which only Save_Report updates; checking back
        ' to that value does not clear an earlier edit mark.
        If CR IsNot Nothing AndAlso chkShowRation.Checked <> CR.Show_Ration Then Set_Edited()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If CR IsNot Nothing Then Save_Report()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub frmCustomReports_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs for the Close button and for the window's own close; Cancel in the save prompt
        ' keeps the form open.
        If Not Check_Save() Then e.Cancel = True
    End Sub

End Class

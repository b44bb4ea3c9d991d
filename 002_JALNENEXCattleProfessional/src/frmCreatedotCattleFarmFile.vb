''' <summary>
''' Saves the open farm as a JALNENEX.Cattle.Dairy farm file (.jalnenex_cattle_dairy, the same
''' database as the farm file) in the dotCattle dairy farm files folder, under the name entered.
''' </summary>
Public Class frmCreatedotCattleFarmFile

    ''' <summary>
    ''' Sets up the captions, shows the target folder and offers the open farm's name as the file
    ''' name.
    ''' </summary>
    Private Sub frmCreatedotCattleFarmFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = RM.GetString("Create JALNENEX.Cattle.Dairy Farm File")
        lblFileName.Text = RM.GetString("File Name") & ":"
        lblFolder.Text = dotCattle_Dairy_FarmFilesFolderPath
        txtFileName.Text = curFarmName
        btnCreate.Text = RM.GetString("Create")
        btnCancel.Text = RM.GetString("Cancel")
        ' With no farm loaded there is nothing to copy, so Create stays off.
        btnCreate.Enabled = Not IsNothing(Farm)
    End Sub

    Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim FileName As String = Trim(txtFileName.Text)
        ' The trimmed name is checked before any path is built from it.
        If Not IsNameValid(FileName, True) Then
            MsgBox(RM.GetString("Farm_Name_Reqs_Msg"), MsgBoxStyle.Information, RM.GetString("Invalid Farm Name"))
            Exit Sub
        End If
        ' Auto_Save picks which file is copied: the farm file itself when it is on, its temp file
        ' when it is off.
        Dim Source As String = If(My.Settings.Auto_Save, currentFarm, currentFarm_TempFile)
        Dim Target As String = dotCattle_Dairy_FarmFilesFolderPath & "\" & FileName & ".jalnenex_cattle_dairy"
        ' An existing file is replaced only when the user answers Yes; No returns with the form
        ' still open.
        If IO.File.Exists(Target) AndAlso MsgBox("'" & FileName & "' " & RM.GetString("is already in use.") & "  " & RM.GetString("Do you wish to overwrite it?"),
                                                 MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then Exit Sub
        Try
            ' CreateDirectory does nothing when the folder already exists, and Copy's True lets it
            ' replace the file already confirmed above.
            IO.Directory.CreateDirectory(dotCattle_Dairy_FarmFilesFolderPath)
            IO.File.Copy(Source, Target, True)
            MsgBox(RM.GetString("The farm file has been created:") & vbCrLf & vbCrLf & Target, MsgBoxStyle.Information, Me.Text)
            Me.Close()
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Creating Farm File"), MsgBoxStyle.Critical, RM.GetString("Error"))
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class

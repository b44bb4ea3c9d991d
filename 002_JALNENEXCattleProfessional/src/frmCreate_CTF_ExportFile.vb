''' <summary>
''' Exports the rations of the chosen animal groups for the Feedsheets program (a CSV file, one line
''' per ration feed).
''' </summary>
Public Class frmCreate_CTF_ExportFile

    Private Sub frmCreate_CTF_ExportFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = RM.GetString("Export Data to Feedsheets Program")
        lblGroups.Text = RM.GetString("Animal Groups") & ":"
        btnExport.Text = RM.GetString("Export")
        btnClose.Text = RM.GetString("Close")
        clbGroups.Items.Clear()
        For Each Group_Name As String In Get_Farm_Group_Names()
            clbGroups.Items.Add(Group_Name, True)
        Next
        btnExport.Enabled = clbGroups.Items.Count > 0
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim Groups As New List(Of String)
        For Each Item As Object In clbGroups.CheckedItems
            Groups.Add(CStr(Item))
        Next
        If Groups.Count = 0 Then Exit Sub
        With SaveFileDialog
            .Title = Me.Text
            If Output_Files_Folder_Path <> "" Then .InitialDirectory = Output_Files_Folder_Path
            .FileName = curFarmName
            .DefaultExt = ".csv"
            .Filter = "Feedsheets Export Files (*.csv)|*.csv"
            If .ShowDialog <> DialogResult.OK Then Exit Sub
            Try
                Write_Group_Rations_CSV(Groups, .FileName)
                MsgBox(RM.GetString("The file has been created:") & vbCrLf & vbCrLf & .FileName, MsgBoxStyle.Information, Me.Text)
            Catch ex As Exception
                MsgBox(ErrMsg(ex, Me.Text), MsgBoxStyle.Critical, RM.GetString("Error"))
            End Try
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class

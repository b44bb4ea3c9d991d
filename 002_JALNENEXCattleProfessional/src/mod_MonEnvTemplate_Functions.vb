Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Module mod_MonEnvTemplate_Functions
    Public Sub Load_Monthly_Environmental_Templates_OLD()
        ' The list is replaced on every call, so templates loaded earlier are dropped, and
        ' Get_Monthly_Environmental_Template_OLD searches only this new list.
        METs = New List(Of clsMonthlyEnvironmentalTemplate)
        ' Doubled backslashes are made single, but a leading \\ (a network path) is kept.
        Dim MET_Folder_Path As String = Left(MonEnv_Templates_Folder_Path, 1) & Mid(MonEnv_Templates_Folder_Path, 2).Replace("\\", "\")
        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        ' Only files directly in the folder with the .jalnenex_env_template extension are read,
        ' and subfolders are skipped.
        files = My.Computer.FileSystem.GetFiles(MET_Folder_Path,
                            Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_env_template")
        For Each MET_PathName As String In files
            Dim Loaded_MET As clsMonthlyEnvironmentalTemplate = Load_Monthly_Environmental_Template_OLD(MET_PathName)
            ' A file that is gone by the time it is loaded comes back as Nothing and is left out.
            If Loaded_MET IsNot Nothing Then METs.Add(Loaded_MET)
        Next
    End Sub
    Public Sub Save_Monthly_Environmental_Template_OLD(MET As clsMonthlyEnvironmentalTemplate)
        Dim MET_PathName As String
        ' The file name is built from the template's Name, so saving a template whose Name already
        ' exists overwrites that file, and this uses the folder path as stored rather than the
        ' cleaned one used for loading.
        MET_PathName = MonEnv_Templates_Folder_Path + "\" + MET.Name + ".jalnenex_env_template"

        ' FileMode.Create empties any existing file, and FileShare.None keeps other readers out
        ' until the write finishes.
        Using fs As New FileStream(MET_PathName, FileMode.Create, FileAccess.Write, FileShare.None)
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bf.Serialize(fs, MET)
        End Using

    End Sub
    Public Function Load_Monthly_Environmental_Template_OLD(MET_PathName As String) As clsMonthlyEnvironmentalTemplate
        If File.Exists(MET_PathName) Then

            Dim fs As FileStream = File.OpenRead(MET_PathName)
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Dim MET As clsMonthlyEnvironmentalTemplate

            Try
                MET = bf.Deserialize(fs)
            Catch ex As Exception
                ' Handle for new fields missing in old file
            End Try

            ' The stream is closed after the deserialization attempt, whether it succeeded or its
            ' exception was caught.
            fs.Close()
            Return MET
        Else
            Return Nothing
        End If

    End Function

    Public Function Get_Monthly_Environmental_Template_OLD(MET_Name As String) As clsMonthlyEnvironmentalTemplate
        If METs.Count > 0 Then
            For I As Integer = 0 To METs.Count - 1
                ' The first template whose Name matches is returned, so a later template with the
                ' same Name is never found.
                If METs(I).Name = MET_Name Then
                    Return METs(I)
                End If
            Next
        End If

        Return Nothing
    End Function
End Module

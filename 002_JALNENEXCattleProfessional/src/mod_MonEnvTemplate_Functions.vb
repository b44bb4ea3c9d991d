Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Module mod_MonEnvTemplate_Functions
    Public Sub Load_Monthly_Environmental_Templates_OLD()
        METs = New List(Of clsMonthlyEnvironmentalTemplate)
        MonEnv_Templates_Folder_Path.Replace("\\", "\")
        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        files = My.Computer.FileSystem.GetFiles(MonEnv_Templates_Folder_Path,
                            Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_env_template")
        For Each MET_PathName As String In files
            METs.Add(Load_Monthly_Environmental_Template_OLD(MET_PathName))
        Next
    End Sub
    Public Sub Save_Monthly_Environmental_Template_OLD(MET As clsMonthlyEnvironmentalTemplate)
        Dim MET_PathName As String
        MET_PathName = MonEnv_Templates_Folder_Path + "\" + MET.Name + ".jalnenex_env_template"

        Dim fs As New FileStream(MET_PathName, FileMode.Create, FileAccess.Write, FileShare.None)
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        bf.Serialize(fs, MET)
        fs.Close()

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

            fs.Close()
            Return MET
        Else
            Return Nothing
        End If

    End Function

    Public Function Get_Monthly_Environmental_Template_OLD(MET_Name As String) As clsMonthlyEnvironmentalTemplate
        If METs.Count > 0 Then
            For I As Integer = 0 To METs.Count - 1
                If METs(I).Name = MET_Name Then
                    Return METs(I)
                End If
            Next
        End If

        Return Nothing
    End Function
End Module

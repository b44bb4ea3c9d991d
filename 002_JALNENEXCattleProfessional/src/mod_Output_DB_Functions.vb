' Opens the shared Outputs_CN connection to a password-protected outputs Access file, creating the
' file when it is absent and closing any earlier connection, then has the file's structure
' confirmed and updated.
Partial Module mod_Output_DB_Functions
#Region "Distributions"

    Public Const CurrentOutputFileVersion As Integer = 5
    Public OutputsName As String = ""
    Public OutputsFilePathName As String = ""

    Public Sub ConnectTo_Outputs_DB(ByVal OutputsName As String, ByVal FarmName As String)

        Dim cn As String
        Dim OutputsFolderPathFileName As String


        ' For an OutputsName of "Herd1" the file is "<output folder>\Herd1 Outputs.mdb".
        OutputsFolderPathFileName = Output_Files_Folder_Path & "\" & OutputsName & " Outputs.mdb"
        cn = DB_Provider & "Data Source=" & OutputsFolderPathFileName & ";Jet OLEDB:Database Password=" & FarmFilePwd

        If System.IO.File.Exists(OutputsFolderPathFileName) = False Then
            Create_Outputs_DB(OutputsFolderPathFileName, FarmName)
        End If

        If IsNothing(Outputs_CN) = False Then
            ' Close errors are swallowed so that a faulted old connection cannot stop the
            ' reconnect.
            Try
                Outputs_CN.Close()
            Catch ex As Exception
            End Try

            Outputs_CN = Nothing
        End If

        Outputs_CN = New OleDb.OleDbConnection(cn)

        If Outputs_CN.State = ConnectionState.Closed Then
            Outputs_CN.Open()
        End If

        ' This runs after Open because the structure check works through the live connection.
        Confirm_And_Update_Output_File_Structure(Outputs_CN)

    End Sub

#End Region

End Module

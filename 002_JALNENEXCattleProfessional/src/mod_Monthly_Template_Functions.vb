Imports System.IO

''' <summary>
''' Keeps two in-memory template lists, Env_Templates and Act_Templates, in step with
''' binary-serialized files in the monthly templates folder, one file per template named after its
''' Name plus a type-specific extension. Each load sub replaces its list with one entry per matching
''' file in the folder's top level. The Get functions only search those lists, so the matching load
''' must run first or they find nothing. Convert_Old_METs turns each older combined template into an
''' ENV and an ACT template, saves both through the save subs, then removes the old files and their
''' folder.
''' </summary>
Module mod_Monthly_Template_Functions

#Region " Enums "

#End Region

#Region " Subs and Functions "

#Region " Load "

    Public Sub Load_Monthly_Environmental_Templates()

        'Create a new Environmental Templates list
        Env_Templates = New List(Of clsMonthly_ENV_Template)

        ' Doubled backslashes are made single, but a leading \\ (a network path) is kept.
        Dim MET_Folder_Path As String = Left(Monthly_Templates_Folder_Path, 1) & Mid(Monthly_Templates_Folder_Path, 2).Replace("\\", "\")
        'Get the file catalog information from the hard drive
        Dim METs_FileList As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        ' Only files directly in the folder with this extension are read, and the order of the
        ' list follows what GetFiles returns. A missing folder makes GetFiles throw.
        METs_FileList = My.Computer.FileSystem.GetFiles(MET_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_env_template")

        For Each MET_PathName As String In METs_FileList
            ' A deserialize error stops the loop and propagates, leaving Env_Templates holding
            ' only the templates read before the failing file.
            Env_Templates.Add(Load_Monthly_Environmental_Template(MET_PathName))
        Next

    End Sub

    Public Sub Save_Monthly_Environmental_Template(ByVal MET As clsMonthly_ENV_Template)
        ' The file name comes straight from MET.Name, so two templates with the same Name share
        ' one file, and a Name with characters that are not valid in paths makes the FileStream
        ' fail.
        Dim MET_PathName As String = Monthly_Templates_Folder_Path & "\" & _
                                                MET.Name & ".jalnenex_env_template"
        ' FileMode.Create truncates an existing file, so saving again overwrites it.
        ' FileShare.None keeps other readers out until the write finishes.
        Using fs As New FileStream(MET_PathName, FileMode.Create, FileAccess.Write, FileShare.None)
            Dim formater As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            formater.Serialize(fs, MET)
        End Using
    End Sub

    ''' <summary>
    ''' Returns Nothing for a path that does not exist rather than throwing. A file holding some
    ''' other serialized type makes the CType throw.
    ''' </summary>
    Public Function Load_Monthly_Environmental_Template(ByVal MET_PathName As String) As clsMonthly_ENV_Template
        If File.Exists(MET_PathName) Then
            Using MET_Stream As FileStream = File.OpenRead(MET_PathName)
                Dim MET_FormatterL As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                Dim MET As clsMonthly_ENV_Template = _
                        CType(MET_FormatterL.Deserialize(MET_Stream), clsMonthly_ENV_Template)
                Return MET
            End Using
        Else
            Return Nothing
        End If
    End Function

    Public Function Get_Monthly_Environmental_Template(ByVal MET_Name As String) As clsMonthly_ENV_Template
        'Returns the monthly environmental template with the submitted name only.
        If Env_Templates.Count > 0 Then
            For i = 0 To Env_Templates.Count - 1
                ' The first template whose Name equals MET_Name is returned, so if names are
                ' duplicated the later entries are never reached.
                If Env_Templates(i).Name = MET_Name Then
                    Return Env_Templates(i)
                End If
            Next
        End If
        'Otherwise return empty(nothing)
        Return Nothing
    End Function

    Public Sub Load_Monthly_Activity_Templates()

        'Create a new Monthly Activity Templates list
        Act_Templates = New List(Of clsMonthly_ACT_Template)

        ' Doubled backslashes are made single, but a leading \\ (a network path) is kept.
        Dim ACT_Folder_Path As String = Left(Monthly_Templates_Folder_Path, 1) & Mid(Monthly_Templates_Folder_Path, 2).Replace("\\", "\")
        'Get the file catalog information from the hard drive
        Dim ACTs_FileList As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        ' Reads the same folder as the environmental load but matches only the activity extension,
        ' so the two kinds of file can share one folder.
        ACTs_FileList = My.Computer.FileSystem.GetFiles(ACT_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_act_template")

        For Each ACT_PathName As String In ACTs_FileList
            ' As with the environmental load, a file that fails to deserialize ends the loop with
            ' Act_Templates only partly filled.
            Act_Templates.Add(Load_Monthly_Activity_Template(ACT_PathName))
        Next

    End Sub

    Public Sub Save_Monthly_Activity_Template(ByVal ACT As clsMonthly_ACT_Template)
        Dim ACT_PathName As String = Monthly_Templates_Folder_Path & "\" & _
                                                ACT.Name & ".jalnenex_act_template"
        ' Overwrites any activity template file that has the same Name.
        Using fs As New FileStream(ACT_PathName, FileMode.Create, FileAccess.Write, FileShare.None)
            Dim formater As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            formater.Serialize(fs, ACT)
        End Using
    End Sub

    Public Function Load_Monthly_Activity_Template(ByVal ACT_PathName As String) As clsMonthly_ACT_Template
        If File.Exists(ACT_PathName) Then
            Using ACT_Stream As FileStream = File.OpenRead(ACT_PathName)
                Dim ACT_FormatterL As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                Dim ACT As clsMonthly_ACT_Template = _
                        CType(ACT_FormatterL.Deserialize(ACT_Stream), clsMonthly_ACT_Template)
                Return ACT
            End Using
        Else
            Return Nothing
        End If
    End Function

    Public Function Get_Monthly_Activity_Template(ByVal ACT_Name As String) As clsMonthly_ACT_Template
        'Returns the monthly activity template with the submitted name only.
        If Act_Templates.Count > 0 Then
            For i = 0 To Act_Templates.Count - 1
                ' First match wins, in the order set by Load_Monthly_Activity_Templates.
                If Act_Templates(i).Name = ACT_Name Then
                    Return Act_Templates(i)
                End If
            Next
        End If
        'Otherwise return empty(nothing)
        Return Nothing
    End Function

    ''' <summary>
    ''' Each old template is split in two and saved to the new folder before its old file is
    ''' deleted, so a failed save throws before that file is removed.
    ''' </summary>
    Public Sub Convert_Old_METs(ByVal METs As List(Of clsMonthlyEnvironmentalTemplate))
        Dim METs_Removed As New List(Of String)

        'First save the templates.
        If METs.Count > 0 Then
            'Indicate that it will take a few minutes to convert the templates over to our new system
            If METs.Count > 0 Then
                ' The notice is shown once, before any file is written.
                MsgBox(RM.GetString("To convert to our new system, all of your monthly environmental templates have to be split into separate environmental and activity templates.") & vbCrLf & vbCrLf & _
                       RM.GetString("This process may take a few minutes."), MsgBoxStyle.Information, RM.GetString("Converting Monthly Environmental Templates"))
            End If

            For I = 0 To METs.Count - 1
                Dim tmpMET As clsMonthlyEnvironmentalTemplate = METs(I)
                ' Both new templates are built from the same old object, each keeping only its own
                ' part.
                Dim tmpENV As New clsMonthly_ENV_Template(METs(I), "")
                Dim tmpACT As New clsMonthly_ACT_Template(METs(I), "")

                Save_Monthly_Environmental_Template(tmpENV)
                Save_Monthly_Activity_Template(tmpACT)

                Dim tmpMET_Name As String = METs(I).Name
                Dim tmpMET_PathName As String = MonEnv_Templates_Folder_Path & "\" & tmpMET_Name & ".jalnenex_env_template"
                ' The name is recorded before the delete is tried, so METs_Removed lists every
                ' processed template whether or not its old file was actually removed.
                METs_Removed.Add(tmpMET_Name)
                'Now delete the file--this should no longer be needed.
                Try
                    ' Errors are ignored so that one undeletable file does not stop the rest of
                    ' the conversion.
                    My.Computer.FileSystem.DeleteFile(tmpMET_PathName)
                Catch ex As Exception

                End Try
            Next I

            Try
                ' Removes the whole old folder with everything in it. If this fails, the error is
                ' swallowed and the old files stay on disk.
                My.Computer.FileSystem.DeleteDirectory(MonEnv_Templates_Folder_Path, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Catch ex As Exception

            End Try
            'Finally report the updates
            If METs_Removed.Count > 0 Then
                ' Reached whenever at least one template was processed, because every processed
                ' name was added to METs_Removed above.
                MsgBox(RM.GetString("All of your monthly environmental templates have been split into separate environmental and activity templates and saved to the following location:") & vbCrLf & vbCrLf & _
                       Monthly_Templates_Folder_Path & vbCrLf & vbCrLf & _
                       RM.GetString("Farm files implementing these templates will be converted as well.") & "  " & _
                       RM.GetString("However, we recommend that you confirm these template assignments yourself.") & vbCrLf & vbCrLf & _
                       RM.GetString("Please contact JALNENEX if you have any questions."), MsgBoxStyle.Information, RM.GetString("Monthly Environmental Templates Converted"))
            End If
        End If

    End Sub

#End Region

#End Region

End Module

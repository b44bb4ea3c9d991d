Imports JALNENEX.Cattle_Class_Library

Module mod_Serializable_File_Functions
#Region "Ration Outputs"
    ''' <summary>
    ''' Writes User_Default_ROs to Default_ROs.bin in Misc_Folder_Path, but only when the list
    ''' already has entries. For a Nothing or empty list it refills the list from
    ''' Create_Default_Ration_Outputs and writes nothing on this call. The load and check routines
    ''' below call it after changing the list.
    ''' </summary>
    Public Sub Save_Default_Ration_Outputs()

        Dim File_Name As String = Misc_Folder_Path & "\Default_ROs.bin"

        ' IsNothing is tested first, and OrElse short-circuits, so Count is never read on a
        ' Nothing list.
        If IsNothing(User_Default_ROs) OrElse User_Default_ROs.Count = 0 Then

            Try
                ' Any exception from building the defaults is swallowed, so the list keeps its
                ' previous Nothing or empty value.
                User_Default_ROs = New List(Of RationOutput)(Create_Default_Ration_Outputs)
            Catch ex As Exception

            End Try

        Else


            ' FileMode.Create replaces any existing file, so the file always holds exactly the
            ' current list. FileShare.None keeps other handles out while the write is in progress.
            Using Use_File_Stream As New IO.FileStream(File_Name, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                Dim Use_Serialize As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The whole List(Of RationOutput) is written as one object graph, which is the
                ' same shape Load_Default_Ration_Outputs reads back.
                Use_Serialize.Serialize(Use_File_Stream, User_Default_ROs)
            End Using

        End If

    End Sub
    ''' <summary>
    ''' Fills User_Default_ROs from Default_ROs.bin and tops it up with any missing standard
    ''' outputs. When the file is absent or cannot be read, it falls back to
    ''' Create_Default_Ration_Outputs and writes those defaults out, so after this call the list is
    ''' always replaced.
    ''' </summary>
    Public Sub Load_Default_Ration_Outputs()

        '******************************************************************************
        '										Reading a serialized class from disk back into memory
        '******************************************************************************
        Dim File_Name As String = Misc_Folder_Path & "\Default_ROs.bin"

        If IO.File.Exists(File_Name) Then

            User_Default_ROs = New List(Of RationOutput)

            ' Declared without a value so that it is still Nothing if OpenRead fails, which the
            ' Catch branch tests before closing.
            Dim FileStream As IO.FileStream

            Try

                ' OpenRead allows other readers but not writers while this handle is open.
                FileStream = IO.File.OpenRead(File_Name)
                Dim deserializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder is consulted for each type name found in the stream and decides which
                ' program type is built for it.
                deserializer.Binder = New ProgramFileTypeBinder()
                ' Deserialize returns Object. A file holding anything other than a list of
                ' RationOutput fails in this conversion and lands in the Catch branch.
                User_Default_ROs = deserializer.Deserialize(FileStream)
                ' The stream is closed before the check runs. The check may call
                ' Save_Default_Ration_Outputs, which opens this same file for writing with
                ' FileShare.None and could not do so while this read handle is open.
                FileStream.Close()
                ' Runs inside the Try, so an exception from the check or from its save also resets
                ' the list to defaults.
                Check_and_Update_User_Default_ROs()
            Catch ex As Exception

                If FileStream IsNot Nothing Then FileStream.Close()
                ' An unreadable or mismatched file is replaced. The defaults are loaded and then
                ' saved over it, so the next load reads a valid file.
                User_Default_ROs = New List(Of RationOutput)(Create_Default_Ration_Outputs)
                Save_Default_Ration_Outputs()

            End Try


        Else

            ' With no file yet, the first run creates one from the defaults.
            User_Default_ROs = New List(Of RationOutput)(Create_Default_Ration_Outputs)
            Save_Default_Ration_Outputs()

        End If


    End Sub

    ''' <summary>
    ''' Makes sure every name in Mineral_Outputs is present in User_Default_ROs, appending a default
    ''' entry for each one that is missing. The file is rewritten only when something was added.
    ''' Existing entries are never changed or removed.
    ''' </summary>
    Public Sub Check_and_Update_User_Default_ROs()

        ' The count is captured before any additions so that the final comparison can tell whether
        ' the list grew.
        Dim Before_ROs_Count As Integer = User_Default_ROs.Count

        ' These are the required output names. Matching is by exact string against
        ' RationOutput.Output, so an entry stored under a differently spelled name does not count
        ' as present.
        Dim Mineral_Outputs() As String = New String() _
                            {"ME", "MP", "Ca (%Rqd)", "P (%Rqd)", "K (%Rqd)", "Mg (%Rqd)",
                             "S (%Rqd)", "Na (%Rqd)", "Cl (%Rqd)", "Fe (%Rqd)", "Zn (%Rqd)", "Co (%Rqd)", "I (%Rqd)",
                             "Mn (%Rqd)", "Se (%Rqd)", "Cu (%Rqd)", "Vit-A (%Rqd)", "Vit-D (%Rqd)", "Vit-E (%Rqd)"}

        Dim i, j As Integer
        For i = 0 To Mineral_Outputs.Length - 1

            ' An empty list is left untouched, so nothing is appended to it and it is not saved
            ' here.
            If User_Default_ROs.Count > 0 Then
                Dim Found As Boolean = False
                ' Linear search through the stored outputs. It stops at the first match, so
                ' duplicates in the stored list make no difference.
                For j = 0 To User_Default_ROs.Count - 1

                    Dim Mineral_Name As String = User_Default_ROs(j).Output

                    If Mineral_Outputs(i) = Mineral_Name Then
                        Found = True
                        Exit For
                    End If
                Next

                If Not Found Then

                    Dim New_RO As New RationOutput

                    ' Every name in Mineral_Outputs has a matching Case, so each appended entry
                    ' gets its Output set. Across all cases the bounds keep the order SafeMinVal <
                    ' MinVal < MaxVal < SafeMaxVal.
                    Select Case Mineral_Outputs(i)

                        ' ME and MP get a symmetric band of 99 to 101 inside 98 to 102. They are
                        ' the only entries created with InOpt set to True.
                        Case "ME" ' Added As Default in 4.14.4
                            New_RO.Output = "ME"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 101
                            New_RO.SafeMaxVal = 102
                            New_RO.InOpt = True
                            New_RO.Visible = True
                        Case "MP" ' Added As Default in 4.14.4
                            New_RO.Output = "MP"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 101
                            New_RO.SafeMaxVal = 102
                            New_RO.InOpt = True
                            New_RO.Visible = True


                        ' Every mineral and vitamin entry uses the same bounds: 98, 99, 100 and
                        ' 101. InOpt is False and Visible is True.
                        Case "Ca (%Rqd)"
                            New_RO.Output = "Ca (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "P (%Rqd)"
                            New_RO.Output = "P (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "K (%Rqd)"
                            New_RO.Output = "K (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Mg (%Rqd)"
                            New_RO.Output = "Mg (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "S (%Rqd)"
                            New_RO.Output = "S (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Na (%Rqd)"
                            New_RO.Output = "Na (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Cl (%Rqd)"
                            New_RO.Output = "Cl (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Fe (%Rqd)"
                            New_RO.Output = "Fe (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Zn (%Rqd)"
                            New_RO.Output = "Zn (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Co (%Rqd)"
                            New_RO.Output = "Co (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "I (%Rqd)"
                            New_RO.Output = "I (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Mn (%Rqd)"
                            New_RO.Output = "Mn (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Se (%Rqd)"
                            New_RO.Output = "Se (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Cu (%Rqd)"
                            New_RO.Output = "Cu (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Vit-A (%Rqd)"
                            New_RO.Output = "Vit-A (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Vit-D (%Rqd)"
                            New_RO.Output = "Vit-D (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                        Case "Vit-E (%Rqd)"
                            New_RO.Output = "Vit-E (%Rqd)"
                            New_RO.SafeMinVal = 98
                            New_RO.MinVal = 99
                            New_RO.MaxVal = 100
                            New_RO.SafeMaxVal = 101
                            New_RO.InOpt = False
                            New_RO.Visible = True

                    End Select

                    ' New entries go at the end, so the existing order of stored outputs is kept.
                    User_Default_ROs.Add(New_RO)


                End If

            End If
        Next

        ' Example: a stored list of 17 outputs that lacks ME and MP grows to 19, the counts
        ' differ, and the file is rewritten. A list that already holds all 19 names causes no
        ' write.
        If Before_ROs_Count <> User_Default_ROs.Count Then

            Save_Default_Ration_Outputs()

        End If

    End Sub
#End Region

#Region "Mix Outputs"
    ''' <summary>
    ''' Same pattern as Save_Default_Ration_Outputs, but for User_Default_MOs and Default_MOs.bin.
    ''' An empty or Nothing list is only refilled from Create_Default_Mix_Outputs, with errors
    ''' swallowed, and is not written on this call.
    ''' </summary>
    Public Sub Save_Default_Mix_Outputs()

        Dim File_Name As String = Misc_Folder_Path & "\Default_MOs.bin"

        If IsNothing(User_Default_MOs) OrElse User_Default_MOs.Count = 0 Then

            Try
                User_Default_MOs = New List(Of MixOutput)(Create_Default_Mix_Outputs)
            Catch ex As Exception

            End Try

        Else

            ' FileMode.Create overwrites the previous file with the full current list.
            Using Use_File_Stream As New IO.FileStream(File_Name, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                Dim Use_Serialize As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                Use_Serialize.Serialize(Use_File_Stream, User_Default_MOs)
            End Using
        End If


    End Sub
    ''' <summary>
    ''' Fills User_Default_MOs from Default_MOs.bin. A missing or unreadable file is replaced by the
    ''' defaults, which are then saved.
    ''' </summary>
    Public Sub Load_Default_Mix_Outputs()

        '******************************************************************************
        '										Reading a serialized class from disk back into memory
        '******************************************************************************
        Dim File_Name As String = Misc_Folder_Path & "\Default_MOs.bin"

        If IO.File.Exists(File_Name) Then

            User_Default_MOs = New List(Of MixOutput)

            Dim FileStream As IO.FileStream

            Try

                FileStream = IO.File.OpenRead(File_Name)
                Dim deserializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                deserializer.Binder = New ProgramFileTypeBinder()
                ' The Object returned is converted to List(Of MixOutput). A file of any other type
                ' throws and is handled by the Catch branch.
                User_Default_MOs = deserializer.Deserialize(FileStream)
                ' Closed before the follow-up check, which may try to write this same file.
                FileStream.Close()
                Check_and_Update_User_Default_MOs()
            Catch ex As Exception

                If FileStream IsNot Nothing Then FileStream.Close()
                ' The defaults replace a corrupt or mismatched file, and the save writes them back
                ' to disk.
                User_Default_MOs = New List(Of MixOutput)(Create_Default_Mix_Outputs)
                Save_Default_Mix_Outputs()

            End Try


        Else

            User_Default_MOs = New List(Of MixOutput)(Create_Default_Mix_Outputs)
            Save_Default_Mix_Outputs()

        End If


    End Sub

    Public Sub Check_and_Update_User_Default_MOs()

        If User_Default_MOs.Count <> User_Default_MOs.Count Then

            Save_Default_Mix_Outputs()

        End If


    End Sub
#End Region

#Region "Functions to Save and read a Class to/from a binary file"

    ''' <summary>
    ''' Writes a single clsFeed to Misc_Folder_Path, naming the file after the feed.
    ''' Load_Binary_Feed_File reads such a file back. A Nothing argument is ignored.
    ''' </summary>
    Public Sub Save_Feed_As_Binary_File(Fd As clsFeed)

        If Not IsNothing(Fd) Then

            ' Invalid file-name characters become separators. For example, "Corn/Silage" splits
            ' into "Corn" and "Silage" and joins as "Corn_Silage.bin". Names that differ only in
            ' such characters map to the same file.
            Dim File_Name As String = Misc_Folder_Path & "\" & String.Join("_", Fd.Name.Split(IO.Path.GetInvalidFileNameChars())) & ".bin"

            ' An existing file with the same name is overwritten without warning.
            Using Use_File_Stream As New IO.FileStream(File_Name, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                Dim Use_Serialize As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                Use_Serialize.Serialize(Use_File_Stream, Fd)
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Same as Save_Feed_As_Binary_File, but for a clsComposite, named from Comp.Name in the same
    ''' way.
    ''' </summary>
    Public Sub Save_Composite_As_Binary_File(Comp As clsComposite)

        If Not IsNothing(Comp) Then

            Dim File_Name As String = Misc_Folder_Path & "\" & String.Join("_", Comp.Name.Split(IO.Path.GetInvalidFileNameChars())) & ".bin"

            Using Use_File_Stream As New IO.FileStream(File_Name, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                Dim Use_Serialize As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                Use_Serialize.Serialize(Use_File_Stream, Comp)
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Reads back one clsFeed from the given full path. It returns Nothing when the file is missing
    ''' or when opening, deserializing or converting fails, so callers must check for Nothing.
    ''' </summary>
    Public Function Load_Binary_Feed_File(Feed_Binary_PathName As String) As clsFeed

        If IO.File.Exists(Feed_Binary_PathName) Then
            '******************************************************************************
            '										Reading a serialized class from disk back into memory
            '******************************************************************************
            Try

                ' The Using block disposes the stream even when the Return below leaves the block
                ' early.
                Using Use_File_Stream As IO.FileStream = IO.File.OpenRead(Feed_Binary_PathName)
                    Dim Use_Deserialize As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                    Use_Deserialize.Binder = New ProgramFileTypeBinder()
                    ' The Object from Deserialize is converted to clsFeed on return. Because this
                    ' happens inside the Try, a file holding a different type yields Nothing.
                    Return Use_Deserialize.Deserialize(Use_File_Stream)
                End Using

            Catch ex As Exception
                Return Nothing
            End Try

        Else
            Return Nothing
        End If


    End Function
    ''' <summary>
    ''' Composite counterpart of Load_Binary_Feed_File, with the same Nothing result for a missing
    ''' or unreadable file.
    ''' </summary>
    Public Function Load_Binary_Composite_File(Composite_Binary_PathName As String) As clsComposite

        If IO.File.Exists(Composite_Binary_PathName) Then
            '******************************************************************************
            '										Reading a serialized class from disk back into memory
            '******************************************************************************
            Try

                Using Use_File_Stream As IO.FileStream = IO.File.OpenRead(Composite_Binary_PathName)
                    Dim Use_Deserialize As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                    Use_Deserialize.Binder = New ProgramFileTypeBinder()
                    Return Use_Deserialize.Deserialize(Use_File_Stream)
                End Using

            Catch ex As Exception
                Return Nothing
            End Try

        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Produces the optimizer composite from the embedded Opti_TMR resource by writing it out as a
    ''' file and then deserializing it. Each call rewrites the file. The file is deleted only when
    ''' reading it fails.
    ''' </summary>
    Public Function GetOptimizer_Composite() As clsComposite
        ' The path is next to the running executable, not in Misc_Folder_Path.
        Dim Opti_Composite_Binary_PathName As String = My.Application.Info.DirectoryPath & "\Opti TMR.bin"

        Dim Rsrc64() As Byte = My.Resources.Opti_TMR
        ' WriteAllBytes creates or overwrites the file. Any exception raised while writing is not
        ' caught here and reaches the caller.
        IO.File.WriteAllBytes(Opti_Composite_Binary_PathName, Rsrc64)

        If IO.File.Exists(Opti_Composite_Binary_PathName) Then
            '******************************************************************************
            '										Reading a serialized class from disk back into memory
            '******************************************************************************
            Try

                Using Use_File_Stream As IO.FileStream = IO.File.OpenRead(Opti_Composite_Binary_PathName)
                    Dim Use_Deserialize As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                    Use_Deserialize.Binder = New ProgramFileTypeBinder()
                    ' On success the stream is disposed by Using, and the extracted file stays on
                    ' disk until the next call overwrites it.
                    Return Use_Deserialize.Deserialize(Use_File_Stream)
                End Using

            Catch ex As Exception
                ' A file that cannot be read back as a clsComposite is removed before Nothing is
                ' returned.
                My.Computer.FileSystem.DeleteFile(Opti_Composite_Binary_PathName)

                Return Nothing
            End Try

        Else
            My.Computer.FileSystem.DeleteFile(Opti_Composite_Binary_PathName)

            Return Nothing
        End If

    End Function

#End Region

End Module

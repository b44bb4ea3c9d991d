Imports System.IO
Module mod_Program_Updates_S3

    'This code checks S3 server to determine if there is a new version of the program or its files
    Public Sub Check_For_Program_and_File_Updates_S3(Optional ByVal Show_Update_Messages As Boolean = False)

        'Make sure there is an internet connection, and that the JALNENEX Server is available
        Dim ServerAvailable As Boolean = True
        Try
            S3_Download("Program Updates", "JALNENEX Latest Version.txt", My.Application.Info.DirectoryPath & "\JALNENEX Latest Version.txt", "files.vendor.example")
        Catch ex As Exception
            ServerAvailable = False
        End Try

        If ServerAvailable = False Then
            If Show_Update_Messages = True Then
                MsgBox(RM.GetString("A connection to the JALNENEX Server could not be made.") & "  " & RM.GetString("Please check your internet connection and try again."), MsgBoxStyle.Information, RM.GetString("Server Connection Failure"))
            End If
            Exit Sub
        End If

        Call Run_Program_Update_Procedure_S3(Show_Update_Messages)

        Update_JALNENEX_Feeds_Feedbank_S3(False)
        Update_JALNENEX_Commercial_Feedbank_S3(False)
        Update_JALNENEX_Tropical_Feedbank_S3(False)

    End Sub
    Public Sub Run_Program_Update_Procedure_S3(Optional ByVal Show_Update_Messages As Boolean = False)

        'Read the current version number
        Dim Program_Version_Major As String = CStr(My.Application.Info.Version.Major)
        Dim Program_Version_Minor As String = CStr(My.Application.Info.Version.Minor)
        Dim Program_Version_Build As String = CStr(My.Application.Info.Version.Build)
        Dim Program_Version_Revision As String = CStr(My.Application.Info.Version.Revision)
        Dim Current_Version As String = Program_Version_Major & "." &
                                            Program_Version_Minor & "." &
                                            Program_Version_Build & "." &
                                            Program_Version_Revision

        'Read the version number of most current release, any optional message, and optional release notes
        Dim Latest_Major As String = Nothing, Latest_Minor As String = Nothing, Latest_Build As String = Nothing, Latest_Revision As String = Nothing
        Dim Latest_Release_Notes As String = ""
        Call Read_Current_Version_Number_and_Update_Message_S3(Latest_Major, Latest_Minor, Latest_Build, Latest_Revision, Latest_Release_Notes)

        'Test to see if Read_Current_Version_Number did not cause an error
        'If so, assume that the program is up-to-date and skip the rest of the code
        If CInt(Latest_Major) < 0 Then Exit Sub

        Dim Latest_Version As String = Latest_Major & "." &
                        Latest_Minor & "." &
                        Latest_Build & "." &
                        Latest_Revision
        Dim Installed_Version As Integer = CInt(CDbl(Program_Version_Major) * 1000000 + CDbl(Program_Version_Minor) * 10000 + CDbl(Program_Version_Build) * 100 + CDbl(Program_Version_Revision) * 1)
        Dim Latest_Version_Num As Integer = CInt(CDbl(Latest_Major) * 1000000 + CDbl(Latest_Minor) * 10000 + CDbl(Latest_Build) * 100 + CDbl(Latest_Revision) * 1)

        'Determine if there is a newer version
        If Installed_Version < Latest_Version_Num Then
            Dim Patch_Filename As String = "JALNENEX.Cattle.Pro Patch " & Current_Version & " to " & Latest_Version & ".exe"
            Dim Patch_to_Download As String = Chr(34) & My.Application.Info.DirectoryPath & "\" & Patch_Filename & Chr(34)
            'Check to see if patch file exists on JALNENEX Server
            If Patch_Exists_On_S3(Patch_Filename) = True Then
                'The patch exists, so ask user if they want to update the program
                Dim Msg As String = RM.GetString("There is a newer version of .Pro available.")
                If Trim(Latest_Release_Notes) <> "" Then
                    Msg = Msg & vbCrLf & vbCrLf & "*** Update Notes ***" & vbCrLf & vbCrLf
                    Msg = Msg & Latest_Release_Notes
                    Msg = Msg & vbCrLf & vbCrLf
                End If
                Msg = Msg & RM.GetString("Would you like to download and install a patch to get it now?") & vbCrLf & vbCrLf
                Msg = Msg & RM.GetString("NOTE:") & "  " & RM.GetString("The program will be closed during this procedure.")
                Dim Style As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
                Dim Title As String = RM.GetString("Download & Install Update?")
                Dim Response As MsgBoxResult
                Response = MsgBox(Msg, Style, Title)
                If Response <> MsgBoxResult.No Then
                    'Run the Updater program
                    Dim This_Program As String = Chr(34) & My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe" & Chr(34)
                    Process.Start(Chr(34) & My.Application.Info.DirectoryPath & "\JALNENEX.Professional Updater.exe" & Chr(34), This_Program & " " & Chr(34) & Patch_Filename & Chr(34) & " " & Patch_to_Download & " " & Chr(34) & Current_Version & Chr(34) & " " & Chr(34) & Latest_Version & Chr(34))
                End If
            Else
                'There does not appear to be an update patch available, so offer the full version download.
                Dim Msg As String = RM.GetString("There is a newer version of .Pro available.") & "  " &
                                    RM.GetString("However, you will need to download and install the full setup to get it.") & vbCrLf & vbCrLf &
                                    RM.GetString("Would you like to open a browser window and download it now?")
                Dim Style As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
                Dim Title As String = RM.GetString("Download New Version?")
                Dim Response As MsgBoxResult
                Response = MsgBox(Msg, Style, Title)
                If Response = MsgBoxResult.Yes Then
                    Try
                        Process.Start("https://s3.amazonaws.com/files.vendor.example/assets/JALNENEX.Cattle.Professional%20Setup.exe")
                    Catch
                        Msg = RM.GetString("Could not open link.") & "  " & RM.GetString("Please ensure that you have a valid internet connection, and try again.")
                        Style = MsgBoxStyle.Information
                        Title = RM.GetString("Cannot Download JALNENEX.Cattle.Pro Setup File")
                        MsgBox(Msg, Style, Title)
                    End Try
                End If
            End If
        ElseIf Show_Update_Messages = True Then
            'Inform user that there are no updates, if they specify that this is desired
            Dim Msg As String = RM.GetString("You have the latest version of .Pro already installed.")
            Dim Style As MsgBoxStyle = MsgBoxStyle.Information
            Dim Title As String = RM.GetString("No Upgrades Available")
            MsgBox(Msg, Style, Title)
        End If

    End Sub
    Public Sub Read_Current_Version_Number_and_Update_Message_S3(ByRef Major As String, ByRef Minor As String, ByRef Build As String, ByRef Revision As String, ByRef Additional_Msg As String)
        'Read the current version number from the version file on the JALNENEX Server
        '(assumes that file has 4 lines on top, one for Major, Minor, Build, Revision,
        'and after that, it's all release notes).

        Dim VersionFilename As String = "JALNENEX Latest Version.txt"
        Dim VersionFilepath As String = My.Application.Info.DirectoryPath & "\" & VersionFilename

        Try
            'Open Version file and read latest version number from first 4 lines of file
            Dim sr As StreamReader = New StreamReader(VersionFilepath)
            Major = Trim(sr.ReadLine)
            Minor = Trim(sr.ReadLine)
            Build = Trim(sr.ReadLine)
            Revision = Trim(sr.ReadLine)

            'If the 5th line has a T in it, it's an indicator that the major, minor, build, and revision
            'version numbers in the 6th-9th lines are optimized for testing purposes only.  In that case,
            'version number on lines 6-9 will be read and used in lieu of those read from line 1-4 if the
            'user ID indicates the user is a Test user.
            Dim Is_Test_File As Boolean
            Try
                If Trim(sr.ReadLine) = "T" Then Is_Test_File = True Else Is_Test_File = False
            Catch ex As Exception
                Is_Test_File = False
            End Try
            If Is_Test_File = True Then
                If Is_JALNENEX_User_ID() = True Then
                    Major = Trim(sr.ReadLine)
                    Minor = Trim(sr.ReadLine)
                    Build = Trim(sr.ReadLine)
                    Revision = Trim(sr.ReadLine)
                End If
            End If

            'Read remainder of file -- release notes that should be shown to user in
            'JALNENEX Updater, when prompting to download new version.
            Try
                Additional_Msg = sr.ReadToEnd
            Catch ex As Exception
                Additional_Msg = ""
            End Try

            sr.Close()
            My.Computer.FileSystem.DeleteFile(VersionFilepath)

        Catch ex As Exception

            'Unable to open version file, so must assume that the current version
            'number is the latest released version in this case, to avoid showing
            'false update notice while offline.
            Major = "-999"
            Minor = "-999"
            Build = "-999"
            Revision = "-999"

        End Try

    End Sub
    Public Function Patch_Exists_On_S3(ByVal Patch_FileName As String) As Boolean
        'Returns true if the patch file exists on the JALNENEX server
        Return S3_File_Exists("Program Updates", Patch_FileName, "files.vendor.example")
    End Function

    'Feedbank updates
    Public Sub Update_JALNENEX_Feeds_Feedbank_S3(Optional ByVal Show_Update_Messages As Boolean = False)

        'Make sure there is an internet connection, and that the JALNENEX Server is available
        Dim ServerAvailable As Boolean = True

        Dim FB_Filepath As String = Feedbanks_Folder_Path & "\JALNENEX Feeds.jalnenex_feedbank"

        'Assume minimum system date for the instantiation of FB_Last_Modified
        'If the "Feedbanks" folder exists at all, we can reassign it.  If not
        '(fatal file system error), just let it throw an error.
        Dim FB_Last_Modified As New Date(599266080000000000)
        If My.Computer.FileSystem.FileExists(FB_Filepath) Then
            Try
                FB_Last_Modified = S3_Get_File_Last_Modified_Date("Feedbanks", "JALNENEX Feeds.jalnenex_feedbank", "files.vendor.example")
            Catch
                ServerAvailable = False
            End Try

            If ServerAvailable = False Then
                If Show_Update_Messages = True Then
                    MsgBox(RM.GetString("A connection to the JALNENEX Server could not be made.") & "  " & RM.GetString("Please check your internet connection and try again."), MsgBoxStyle.Information, RM.GetString("Server Connection Failure"))
                End If
                Exit Sub
            End If

            Dim My_File_Modified As Date = My.Computer.FileSystem.GetFileInfo(FB_Filepath).LastWriteTime
            'Compare FB_Last_Modified to My_File_Modified to see if a download is required
            If CDate(FB_Last_Modified.ToShortDateString) > CDate(My_File_Modified.ToShortDateString) Then
                Dim Response = MsgBox(RM.GetString("There is a newer version of the JALNENEX Feeds feedbank available.") & "  " & RM.GetString("Would you like to download it now?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, RM.GetString("Download New JALNENEX Feeds Feeebank?"))
                If Response <> MsgBoxResult.No Then
                    Dim Download As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_Feeds_Feedbank)
                    Dim DLG As New frmDownload_Dialog(Download)
                End If
            End If
        End If

    End Sub
    Public Sub Update_JALNENEX_Commercial_Feedbank_S3(Optional ByVal Show_Update_Messages As Boolean = False)

        'Make sure there is an internet connection, and that the JALNENEX Server is available
        Dim ServerAvailable As Boolean = True

        Dim FB_Filepath As String = Feedbanks_Folder_Path & "\JALNENEX Commercial.jalnenex_feedbank"

        'Assume minimum system date for the instantiation of FB_Last_Modified
        'If the "Feedbanks" folder exists at all, we can reassign it.  If not
        '(fatal file system error), just let it throw an error.
        Dim FB_Last_Modified As New Date(599266080000000000)
        If My.Computer.FileSystem.FileExists(FB_Filepath) Then
            Try
                FB_Last_Modified = S3_Get_File_Last_Modified_Date("Feedbanks", "JALNENEX Commercial.jalnenex_feedbank", "files.vendor.example")
            Catch
                ServerAvailable = False
            End Try

            If ServerAvailable = False Then
                If Show_Update_Messages = True Then
                    MsgBox(RM.GetString("A connection to the JALNENEX Server could not be made.") & "  " & RM.GetString("Please check your internet connection and try again."), MsgBoxStyle.Information, RM.GetString("Server Connection Failure"))
                End If
                Exit Sub
            End If

            Dim My_File_Modified As Date = My.Computer.FileSystem.GetFileInfo(FB_Filepath).LastWriteTime
            'Compare FB_Last_Modified to My_File_Modified to see if a download is required
            If CDate(FB_Last_Modified.ToShortDateString) > CDate(My_File_Modified.ToShortDateString) Then
                Dim Response = MsgBox(RM.GetString("There is a newer version of the JALNENEX Commercial feedbank available.") & "  " & RM.GetString("Would you like to download it now?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, RM.GetString("Download New JALNENEX Commercial Feeebank?"))
                If Response <> MsgBoxResult.No Then
                    Dim Download As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_Commercial_Feedbank)
                    Dim DLG As New frmDownload_Dialog(Download)
                End If
            End If
        End If

    End Sub
    Public Sub Update_JALNENEX_Tropical_Feedbank_S3(Optional ByVal Show_Update_Messages As Boolean = False)

        'Make sure there is an internet connection, and that the JALNENEX Server is available
        Dim ServerAvailable As Boolean = True

        Dim FB_Filepath As String = Feedbanks_Folder_Path & "\JALNENEX Tropical.jalnenex_feedbank"

        'Assume minimum system date for the instantiation of FB_Last_Modified
        'If the "Feedbanks" folder exists at all, we can reassign it.  If not
        '(fatal file system error), just let it throw an error.
        Dim FB_Last_Modified As New Date(599266080000000000)
        If My.Computer.FileSystem.FileExists(FB_Filepath) Then
            Try
                FB_Last_Modified = S3_Get_File_Last_Modified_Date("Feedbanks", "JALNENEX Tropical.jalnenex_feedbank", "files.vendor.example")
            Catch
                ServerAvailable = False
            End Try

            If ServerAvailable = False Then
                If Show_Update_Messages = True Then
                    MsgBox(RM.GetString("A connection to the JALNENEX Server could not be made.") & "  " & RM.GetString("Please check your internet connection and try again."), MsgBoxStyle.Information, RM.GetString("Server Connection Failure"))
                End If
                Exit Sub
            End If

            Dim My_File_Modified As Date = My.Computer.FileSystem.GetFileInfo(FB_Filepath).LastWriteTime
            'Compare FB_Last_Modified to My_File_Modified to see if a download is required
            If CDate(FB_Last_Modified.ToShortDateString) > CDate(My_File_Modified.ToShortDateString) Then
                Dim Response = MsgBox(RM.GetString("There is a newer version of the JALNENEX Tropical feedbank available.") & "  " & RM.GetString("Would you like to download it now?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, RM.GetString("Download New JALNENEX Tropical Feeebank?"))
                If Response <> MsgBoxResult.No Then
                    Dim Download As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_Tropical_Feedbank)
                    Dim DLG As New frmDownload_Dialog(Download)
                End If
            End If
        End If

    End Sub
    Public Sub Update_JALNENEX_EU_Feeds_Feedbank_S3(Optional ByVal Show_Update_Messages As Boolean = False)

        'Make sure there is an internet connection, and that the JALNENEX Server is available
        Dim ServerAvailable As Boolean = True

        Dim FB_Filepath As String = Feedbanks_Folder_Path & "\JALNENEX EU Feeds.jalnenex_feedbank"

        'Assume minimum system date for the instantiation of FB_Last_Modified
        'If the "Feedbanks" folder exists at all, we can reassign it.  If not
        '(fatal file system error), just let it throw an error.
        Dim FB_Last_Modified As New Date(599266080000000000)
        If My.Computer.FileSystem.FileExists(FB_Filepath) Then
            Try
                FB_Last_Modified = S3_Get_File_Last_Modified_Date("Feedbanks", "JALNENEX EU Feeds.jalnenex_feedbank", "files.vendor.example")
            Catch
                ServerAvailable = False
            End Try

            If ServerAvailable = False Then
                If Show_Update_Messages = True Then
                    MsgBox(RM.GetString("A connection to the JALNENEX Server could not be made.") & "  " & RM.GetString("Please check your internet connection and try again."), MsgBoxStyle.Information, RM.GetString("Server Connection Failure"))
                End If
                Exit Sub
            End If

            Dim My_File_Modified As Date = My.Computer.FileSystem.GetFileInfo(FB_Filepath).LastWriteTime
            'Compare FB_Last_Modified to My_File_Modified to see if a download is required
            If CDate(FB_Last_Modified.ToShortDateString) > CDate(My_File_Modified.ToShortDateString) Then
                Dim Response = MsgBox(RM.GetString("There is a newer version of the JALNENEX EU Feeds feedbank available.") & "  " & RM.GetString("Would you like to download it now?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, RM.GetString("Download New JALNENEX EU Feeds Feeebank?"))
                If Response <> MsgBoxResult.No Then
                    Dim Download As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_EU_Feeds_Feedbank)
                    Dim DLG As New frmDownload_Dialog(Download)
                End If
            End If
        End If

    End Sub
    Public Sub Update_AA_Conversion_Feedbank_S3()

        'Make sure there is an internet connection, and that the JALNENEX Server is available
        Dim ServerAvailable As Boolean = True

        Dim FB_Filepath As String = Misc_Folder_Path & "\AA Conversion.jalnenex_feedbank"
        'This code checks the S3 server to determine if there is an update to the
        'AA Conversion feedbank, and downloads it if there is a newer version.

        'Assume minimum system date for the instantiation of FB_Last_Modified
        'If the "Feedbanks" folder exists at all, we can reassign it.  If not
        '(fatal file system error), just let it throw an error.
        Dim FB_Last_Modified As New Date(599266080000000000)
        Try
            FB_Last_Modified = S3_Get_File_Last_Modified_Date("Feedbanks", "AA Conversion.jalnenex_feedbank", "files.vendor.example")
        Catch
            ServerAvailable = False
        End Try

        If ServerAvailable = False Then
            Throw New ApplicationException("Download Failed")
        End If

        Dim My_File_Modified As Date = My.Computer.FileSystem.GetFileInfo(FB_Filepath).LastWriteTime
        'Compare FB_Last_Modified to My_File_Modified to see if a download is required
        If CDate(FB_Last_Modified.ToShortDateString) > CDate(My_File_Modified.ToShortDateString) Then
            Dim Download As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.AA_Conversion_Feedbank)
            Dim DLG As New frmDownload_Dialog(Download)
            ' The tool reads this feedbank as soon as this returns, so the download is waited for.
            Do While DLG.Download_Result = ""
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
        End If

    End Sub


    Public Sub Update_JALNENEX_Cattle_Professional_Users_Guide_S3(Optional ByVal Show_Update_Messages As Boolean = False)

        'Make sure there is an internet connection, and that the JALNENEX Server is available
        Dim ServerAvailable As Boolean = True

        Dim Guide_Filepath As String = Documents_Folder_Path & "\JALNENEX.Cattle.Pro Manual.chm"

        Dim Server_File_Modified As Date = New DateTime(599266080000000000)
        If My.Computer.FileSystem.FileExists(Guide_Filepath) Then
            Dim My_File_Modified As Date
            Try
                Server_File_Modified = S3_Get_File_Last_Modified_Date("PDFs", "JALNENEX.Cattle.Pro Manual.chm", "files.vendor.example")
            Catch
                ServerAvailable = False
            End Try

            If ServerAvailable = False Then
                If Show_Update_Messages = True Then
                    MsgBox(RM.GetString("A connection to the JALNENEX Server could not be made.") & "  " & RM.GetString("Please check your internet connection and try again."), MsgBoxStyle.Information, RM.GetString("Server Connection Failure"))
                End If
                Exit Sub
            End If

            My_File_Modified = My.Computer.FileSystem.GetFileInfo(Guide_Filepath).LastWriteTime
            'Compare Server_File_Modified to My_File_Modified to see if a download is required
            If Server_File_Modified > My_File_Modified Then
                Dim Response = MsgBox(RM.GetString("There is a newer version of the JALNENEX.Cattle.Pro User's Guide available.") & "  " & RM.GetString("Would you like to download it now?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, RM.GetString("Download New JALNENEX.Cattle.Pro User's Guide?"))
                If Response <> MsgBoxResult.No Then
                    Dim Download As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_Cattle_Pro_Users_Guide)
                    Dim DLG As New frmDownload_Dialog(Download)
                End If
            End If
        End If

    End Sub

#Region " S3 Requests "

    ''' <summary>
    ''' Downloads one file of the JALNENEX server (folder and file name in the bucket) to
    ''' LocalFilePathName. Throws when the server can't be reached or the file can't be had.
    ''' </summary>
    Public Sub S3_Download(ByVal S3_Folder As String, ByVal FileName As String, ByVal LocalFilePathName As String, ByVal BucketName As String)
        Dim DL As New SprightlySoftAWS.S3.DownloadEstimate
        Dim RequestURL As String = DL.BuildS3RequestURL(True, "s3.amazonaws.com", BucketName, S3_Folder & "/" & FileName, "")
        If Not DL.DownloadFile(RequestURL, "GET", New Dictionary(Of String, String), LocalFilePathName, False) Then
            Throw New ApplicationException("Download Failed: " & S3_Folder & "/" & FileName)
        End If
    End Sub

    ''' <summary>
    ''' True when the file is on the JALNENEX server; False when it isn't or the server can't be
    ''' reached.
    ''' </summary>
    Public Function S3_File_Exists(ByVal S3_Folder As String, ByVal FileName As String, ByVal BucketName As String) As Boolean
        Try
            S3_Get_File_Last_Modified_Date(S3_Folder, FileName, BucketName)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The date the file on the JALNENEX server was last changed. Throws when the server can't be
    ''' reached or the file isn't there. Where the address is a file (a server folder on this
    ''' machine), it is that file's date.
    ''' </summary>
    Public Function S3_Get_File_Last_Modified_Date(ByVal S3_Folder As String, ByVal FileName As String, ByVal BucketName As String) As Date
        Dim DL As New SprightlySoftAWS.S3.DownloadEstimate
        Dim Request As Net.WebRequest = Net.WebRequest.Create(DL.BuildS3RequestURL(True, "s3.amazonaws.com", BucketName, S3_Folder & "/" & FileName, ""))
        Request.Method = "HEAD"
        Request.Timeout = 15000
        Using Response As Net.WebResponse = Request.GetResponse()
            If Request.RequestUri.IsFile Then Return IO.File.GetLastWriteTime(Request.RequestUri.LocalPath)
            Return CType(Response, Net.HttpWebResponse).LastModified
        End Using
    End Function

#End Region

End Module

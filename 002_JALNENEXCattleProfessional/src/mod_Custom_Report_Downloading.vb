' Downloads report list files (.lst) from the JALNENEX reports server into local folders. Custom
' reports come over FTP or from an S3 bucket listing, and historical reports come over FTP into
' the captured data folder. Each routine lists the remote files and keeps only .lst names that
' Is_Inside_Folder confirms stay inside the local target folder. If messages are on, it asks
' before overwriting a local copy, downloads the rest and then summarises what was fetched. A
' failed connection or listing ends the routine quietly or with a message, while a failed FTP
' transfer closes the connection and rethrows to the caller.
Option Strict Off
Option Explicit On
Imports EnterpriseDT.Net
Imports EnterpriseDT.Net.Ftp

Module mod_Custom_Report_Downloading

    ''' <summary>
    ''' Checks that a server-supplied file name, joined to the folder, still resolves inside that
    ''' folder. For example, with folder C:\R and name ..\x.lst the target becomes C:\x.lst, which
    ''' does not start with C:\R\, so the result is False and the file is not downloaded.
    ''' </summary>
    Private Function Is_Inside_Folder(ByVal Folder_Path As String, ByVal File_Name As String) As Boolean
        Try
            ' Normalising the base to end in exactly one backslash stops a sibling such as
            ' C:\R2\a.lst from passing as inside C:\R.
            Dim Base As String = System.IO.Path.GetFullPath(Folder_Path).TrimEnd("\"c, "/"c) & "\"
            Dim Target As String = System.IO.Path.GetFullPath(Folder_Path & "\" & File_Name)
            Return Target.StartsWith(Base, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' Any path error, such as invalid characters or an over-long path, counts as outside,
            ' so that name is skipped rather than ending the run.
            Return False
        End Try
    End Function

#Region "Downloading Custom Reports"
    ''' <summary>
    ''' Reads the module-level Custom_Reports_Folder_Path and uses RM to translate every message
    ''' shown.
    ''' </summary>
    Public Sub Download_JALNENEX_Custom_Reports(Optional ByVal Show_Messages As Boolean = True)
        'PURPOSE:  Find the current JALNENEX Custom reports and download any new ones to the Custom Reports folder.
        'METHOD:   Dim a list of current files, and FTP to the server and get a list of the files there.
        Dim Updated_Files As New List(Of String)
        Dim Current_Files As New List(Of String)
        Dim New_Reports As New List(Of String)
        Dim All_Reports As New List(Of String)
        Dim Message As String
        Dim Updated_File_Count As Integer
        Custom_Reports_Folder_Path.Replace("\\", "\")
        ' Local names are kept without their folder so they can be compared directly with the bare
        ' remote names when deciding whether to ask about overwriting.
        For Each Sub_File As String In System.IO.Directory.GetFiles(Custom_Reports_Folder_Path)
            If Sub_File.Contains(".lst") = True Then Current_Files.Add(IO.Path.GetFileName(Sub_File))
        Next
        Dim Con As FTPConnection
        Dim myFiles() As FTPFile
        ' Settings supply the server and credentials, and all later transfers are relative to the
        ' Custom Reports server directory.
        Try
            Con = New FTPConnection
            Con.ServerAddress() = My.Settings.Reports_Server_Address
            Con.ServerDirectory() = "Custom Reports"
            Con.UserName() = My.Settings.Reports_User_Name
            Con.Password() = My.Settings.Reports_Password
            Con.Connect()
            ' Binary mode copies the report files byte for byte with no line-ending conversion.
            Con.TransferType() = FTPTransferType.BINARY
            myFiles = Con.GetFileInfos()
        Catch ex As Exception
            ' Close only when connected, because a failure inside Connect leaves nothing open to
            ' close.
            If Con IsNot Nothing AndAlso Con.IsConnected Then Con.Close()
            If Show_Messages = True Then
                Message = RM.GetString("There was a problem connecting to the JALNENEX site.") & vbNewLine & RM.GetString("Please contact JALNENEX for assistance.")
                MsgBox(Message, MsgBoxStyle.Information, RM.GetString("Download Incomplete"))
            End If
            Exit Sub
        End Try
        ' A missing or empty listing leaves Updated_Files empty, so nothing is downloaded, the
        ' connection is still closed below, and no summary is shown.
        If Not (IsNothing(myFiles)) Then
            If myFiles.Length > 0 Then
                For File_Counter As Integer = 0 To myFiles.Length - 1
                    If myFiles(File_Counter).Name.Contains(".lst") = True AndAlso Is_Inside_Folder(Custom_Reports_Folder_Path, myFiles(File_Counter).Name) Then Updated_Files.Add(myFiles(File_Counter).Name)
                Next
            End If
        End If
        Updated_File_Count = 0
        If Updated_Files.Count > 0 Then
            For F As Integer = 0 To Updated_Files.Count - 1
                ' All_Reports runs parallel to Updated_Files by index and holds display names
                ' without the extension, so Herd.lst appears as Herd in prompts and the summary.
                All_Reports.Add(Updated_Files(F).Replace(".lst", ""))
            Next
        End If
        If Updated_Files.Count > 0 Then
            For F As Integer = 0 To Updated_Files.Count - 1
                ' The overwrite prompt appears only when messages are on, so a silent run replaces
                ' existing local copies without asking.
                If Show_Messages = True AndAlso Current_Files.Contains(Updated_Files(F)) Then
                    Message = RM.GetString("You already have the report:") & vbNewLine & vbNewLine & vbTab & All_Reports(F) & vbNewLine & vbNewLine & RM.GetString("Would you like to overwrite it?")
                    If MsgBox(Message, MsgBoxStyle.YesNo + MsgBoxStyle.Question, RM.GetString("Overwrite Existing Report?")) = MsgBoxResult.No Then Continue For
                End If
                ' Local path first, then the remote name relative to ServerDirectory. A transfer
                ' failure closes the connection and propagates to the caller, ending the run and
                ' keeping files already fetched.
                Try
                    Con.DownloadFile(Custom_Reports_Folder_Path & "\" & Updated_Files(F), Updated_Files(F))
                Catch
                    Con.Close()
                    Throw
                End Try
                ' Only files actually downloaded are counted, so reports the user declined to
                ' overwrite are left out of the summary.
                New_Reports.Add(All_Reports(F))
                Updated_File_Count = Updated_File_Count + 1
            Next
        End If
        Con.Close()

        If Show_Messages = True Then
            ' More than one download gives a list, exactly one gives a single-report message, and
            ' zero shows nothing.
            If Updated_File_Count > 1 Then
                Message = RM.GetString("The following reports have been downloaded:") & vbNewLine
                For R As Integer = 0 To New_Reports.Count - 1
                    Message = Message & vbNewLine & vbTab & New_Reports(R)
                Next
                MsgBox(Message, MsgBoxStyle.Information, RM.GetString("Downloads Complete"))
            ElseIf Updated_File_Count = 1 Then
                Message = RM.GetString("The following report has been downloaded:") & vbNewLine & vbNewLine & vbTab & New_Reports(0)
                MsgBox(Message, MsgBoxStyle.Information, RM.GetString("Download Complete"))
            End If
        End If
    End Sub
#End Region
#Region "Downloading Custom Reports (S3)"
    ''' <summary>
    ''' Same flow as Download_JALNENEX_Custom_Reports, against the "Custom Reports" folder of the
    ''' JALNENEX server's S3 bucket: every .lst file listed there is fetched into the custom reports
    ''' folder. With Show_Messages a failed connection, each overwrite and the result are reported.
    ''' </summary>
    Public Sub Download_JALNENEX_Custom_Reports_S3(Optional ByVal Show_Messages As Boolean = True)
        ' The bucket name is also passed to S3_Download, so the listing and the downloads use the
        ' same bucket.
        Const BucketName As String = "files.vendor.example"
        Dim Server_Files As New List(Of String)
        Dim New_Reports As New List(Of String)
        Dim Message As String
        Try
            Dim DL As New SprightlySoftAWS.S3.DownloadEstimate
            ' The prefix query parameter limits the bucket listing to keys under Custom Reports/,
            ' and the folder name is escaped because it contains a space.
            Dim Request As Net.HttpWebRequest = CType(Net.WebRequest.Create(DL.BuildS3RequestURL(True, "s3.amazonaws.com", BucketName, "", "prefix=" & Uri.EscapeDataString("Custom Reports/"))), Net.HttpWebRequest)
            ' The request is abandoned after 15 seconds, and the timeout is handled by the catch
            ' below like any other connection failure.
            Request.Timeout = 15000
            Dim Listing As New Xml.XmlDocument
            Using Response As Net.WebResponse = Request.GetResponse(), Body As IO.Stream = Response.GetResponseStream()
                ' The whole XML listing is loaded before the response and stream are disposed, so
                ' later filtering needs no open connection.
                Listing.Load(Body)
            End Using
            For Each Key As Xml.XmlNode In Listing.GetElementsByTagName("Key")
                ' The file name is the part of the key after its last slash, so Custom
                ' Reports/Herd.lst gives Herd.lst. The folder key Custom Reports/ gives an empty
                ' name and fails the extension test.
                Dim File_Name As String = Key.InnerText.Substring(Key.InnerText.LastIndexOf("/"c) + 1)
                If File_Name.EndsWith(".lst") AndAlso Is_Inside_Folder(Custom_Reports_Folder_Path, File_Name) Then Server_Files.Add(File_Name)
            Next
        Catch ex As Exception
            If Show_Messages = True Then
                Message = RM.GetString("There was a problem connecting to the JALNENEX site.") & vbNewLine & RM.GetString("Please contact JALNENEX for assistance.")
                MsgBox(Message, MsgBoxStyle.Information, RM.GetString("Download Incomplete"))
            End If
            Exit Sub
        End Try
        For Each File_Name As String In Server_Files
            Dim Local_File As String = Custom_Reports_Folder_Path & "\" & File_Name
            Dim Report_Name As String = File_Name.Replace(".lst", "")
            ' Existence is checked on disk for each file at download time, instead of from a list
            ' built beforehand as the FTP routines do.
            If Show_Messages = True AndAlso IO.File.Exists(Local_File) Then
                Message = RM.GetString("You already have the report:") & vbNewLine & vbNewLine & vbTab & Report_Name & vbNewLine & vbNewLine & RM.GetString("Would you like to overwrite it?")
                If MsgBox(Message, MsgBoxStyle.YesNo + MsgBoxStyle.Question, RM.GetString("Overwrite Existing Report?")) = MsgBoxResult.No Then Continue For
            End If
            ' Exceptions from S3_Download are not caught here, so they reach the caller and keep
            ' any files already fetched.
            S3_Download("Custom Reports", File_Name, Local_File, BucketName)
            New_Reports.Add(Report_Name)
        Next
        If Show_Messages = True AndAlso New_Reports.Count > 0 Then
            If New_Reports.Count > 1 Then
                ' String.Join puts each report name on its own tab-indented line beneath the
                ' heading.
                MsgBox(RM.GetString("The following reports have been downloaded:") & vbNewLine & vbNewLine & vbTab & String.Join(vbNewLine & vbTab, New_Reports), MsgBoxStyle.Information, RM.GetString("Downloads Complete"))
            Else
                MsgBox(RM.GetString("The following report has been downloaded:") & vbNewLine & vbNewLine & vbTab & New_Reports(0), MsgBoxStyle.Information, RM.GetString("Download Complete"))
            End If
        End If
    End Sub
#End Region
#Region "Downloading Historical Reports"
    ''' <summary>
    ''' Follows the same steps as the FTP custom report download, but uses the Historical Reports
    ''' server directory and saves into Captured_Data_Folder_Path.
    ''' </summary>
    Public Sub Download_JALNENEX_Historical_Reports(Optional ByVal Show_Messages As Boolean = True)
        'PURPOSE:  Find the current JALNENEX Historical reports and download any new ones to the Historical Reports folder.
        'METHOD:   Dim a list of current files, and FTP to the server and get a list of the files there.
        Dim Updated_Files As New List(Of String)
        Dim Current_Files As New List(Of String)
        Dim New_Reports As New List(Of String)
        Dim All_Reports As New List(Of String)
        Dim Message As String
        Dim Updated_File_Count As Integer
        Captured_Data_Folder_Path.Replace("\\", "\")
        For Each Sub_File As String In System.IO.Directory.GetFiles(Captured_Data_Folder_Path)
            If Sub_File.Contains(".lst") = True Then Current_Files.Add(IO.Path.GetFileName(Sub_File))
        Next
        Dim Con As FTPConnection
        Dim myFiles() As FTPFile
        Try
            Con = New FTPConnection
            Con.ServerAddress() = My.Settings.Reports_Server_Address
            Con.ServerDirectory() = "Historical Reports"
            Con.UserName() = My.Settings.Reports_User_Name
            Con.Password() = My.Settings.Reports_Password
            Con.Connect()
            Con.TransferType() = FTPTransferType.BINARY
            myFiles = Con.GetFileInfos()
        Catch ex As Exception
            If Con IsNot Nothing AndAlso Con.IsConnected Then Con.Close()
            If Show_Messages = True Then
                Message = RM.GetString("There was a problem connecting to the JALNENEX site.") & vbNewLine & RM.GetString("Please contact JALNENEX for assistance.")
                MsgBox(Message, MsgBoxStyle.Information, RM.GetString("Download Incomplete"))
            End If
            Exit Sub
        End Try
        If Not (IsNothing(myFiles)) Then
            If myFiles.Length > 0 Then
                For File_Counter As Integer = 0 To myFiles.Length - 1
                    ' Names are checked against the captured data folder, which is the folder they
                    ' will be written to.
                    If myFiles(File_Counter).Name.Contains(".lst") = True AndAlso Is_Inside_Folder(Captured_Data_Folder_Path, myFiles(File_Counter).Name) Then Updated_Files.Add(myFiles(File_Counter).Name)
                Next
            End If
        End If
        Updated_File_Count = 0
        If Updated_Files.Count > 0 Then
            For F As Integer = 0 To Updated_Files.Count - 1
                All_Reports.Add(Updated_Files(F).Replace(".lst", ""))
            Next
        End If
        If Updated_Files.Count > 0 Then
            For F As Integer = 0 To Updated_Files.Count - 1
                ' As with custom reports, a silent run overwrites existing historical reports
                ' without asking.
                If Show_Messages = True AndAlso Current_Files.Contains(Updated_Files(F)) Then
                    Message = RM.GetString("You already have the report:") & vbNewLine & vbNewLine & vbTab & All_Reports(F) & vbNewLine & vbNewLine & RM.GetString("Would you like to overwrite it?")
                    If MsgBox(Message, MsgBoxStyle.YesNo + MsgBoxStyle.Question, RM.GetString("Overwrite Existing Report?")) = MsgBoxResult.No Then Continue For
                End If
                Try
                    ' The local path comes first, then the remote name relative to Historical
                    ' Reports. A transfer failure closes the connection and passes the error on,
                    ' ending the run.
                    Con.DownloadFile(Captured_Data_Folder_Path & "\" & Updated_Files(F), Updated_Files(F))
                Catch
                    Con.Close()
                    Throw
                End Try
                New_Reports.Add(All_Reports(F))
                Updated_File_Count = Updated_File_Count + 1
            Next
        End If
        ' Closing here, after the last transfer, is the normal end of the FTP session for both the
        ' empty and the non-empty case.
        Con.Close()
        If Show_Messages = True Then
            If Updated_File_Count > 1 Then
                Message = RM.GetString("The following reports have been downloaded:") & vbNewLine
                For R As Integer = 0 To New_Reports.Count - 1
                    Message = Message & vbNewLine & vbTab & New_Reports(R)
                Next
                MsgBox(Message, MsgBoxStyle.Information, RM.GetString("Downloads Complete"))
            ElseIf Updated_File_Count = 1 Then
                Message = RM.GetString("The following report has been downloaded:") & vbNewLine & vbNewLine & vbTab & New_Reports(0)
                MsgBox(Message, MsgBoxStyle.Information, RM.GetString("Download Complete"))
            End If
        End If
    End Sub
#End Region

End Module

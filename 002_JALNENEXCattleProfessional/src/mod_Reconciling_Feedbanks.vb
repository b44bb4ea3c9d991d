Imports EnterpriseDT.Net.Ftp
Imports EnterpriseDT.Util.Debug
Imports System.IO


Module mod_Reconciling_Feedbanks

    ''' <summary>
    ''' True only when server address, user name and feedbank list are all non-blank. Password and
    ''' directory may be empty.
    ''' </summary>
    Function Feedbanks_Reconciling_Info_Exists() As Boolean


        If Trim(My.Settings.Feedbanks_Server_Address) = "" Then
            Return False
        End If
        If Trim(My.Settings.Feedbanks_User_Name) = "" Then
            Return False
        End If
        If Trim(My.Settings.Feedbanks_FTP_List) = "" Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' ForceDownload skips the day-interval check. MsgIfNone reports when nothing is newer.
    ''' </summary>
    Sub Check_For_Company_Feedbank_Updates(Optional ByVal ForceDownload As Boolean = False, Optional ByVal MsgIfNone As Boolean = False)

        ' With no connection we leave before the last-checked date is touched, so the next call
        ' tries again.
        If Not Internet_Connection_Present Then Exit Sub

        Dim Success As Boolean = True

        Dim ServerAddress As String = My.Settings.Feedbanks_Server_Address
        Dim Directory As String = My.Settings.Feedbanks_Directory
        Dim UserName As String = My.Settings.Feedbanks_User_Name
        Dim PWD As String = My.Settings.Feedbanks_Password


        If Trim(ServerAddress) = "" Then Exit Sub
        If Trim(UserName) = "" Then Exit Sub
        If Trim(My.Settings.Feedbanks_FTP_List) = "" Then Exit Sub

        If ForceDownload = False Then
            ' The stored date is midnight, so with a 7-day interval a check saved on the 1st runs
            ' again any time from the 8th onward.
            If My.Settings.Feedbanks_Last_Date_Checked.AddDays(My.Settings.Feedbanks_Check_Num_Days) > Now Then
                Exit Sub
            End If

            ' change the last connection date to today
            My.Settings.Feedbanks_Last_Date_Checked = Now.Date
            ' Saved before connecting, so a failed connection still counts as this interval's
            ' check.
            My.Settings.Save()
        Else
            My.Settings.Feedbanks_Last_Date_Checked = Now.Date
            My.Settings.Save()
        End If




        ' connect to the server and get the files on the server


        Dim ftpConnection As FTPConnection
        Dim FileInfos() As FTPFile


        Try
            ftpConnection = New FTPConnection
            ftpConnection.ServerAddress = ServerAddress
            ftpConnection.ServerDirectory = Directory
            ftpConnection.UserName = UserName
            ftpConnection.Password = PWD
            ftpConnection.Connect()
            ftpConnection.TransferType = FTPTransferType.BINARY
            FileInfos = ftpConnection.GetFileInfos()

        Catch ex As Exception
            If ftpConnection IsNot Nothing AndAlso ftpConnection.IsConnected Then ftpConnection.Close()
            Success = False

            ' if we did not successfully download then do nothing
        End Try


        ' FileInfos and the connection are only used when the listing succeeded.
        If Success Then
            ftpConnection.Close()

            ' Cycle through the file infos and if a newer version is on the site, download it
            Update_Company_Feedbanks(FileInfos, MsgIfNone)

            ' Runs after every successful listing, even if the user declines the downloads.
            Create_Reconcilable_Feedbanks_File()

        End If


    End Sub

    ''' <summary>
    ''' Offers each listed feedbank whose server copy has a later date than the local copy, then
    ''' downloads all of them or none.
    ''' </summary>
    Sub Update_Company_Feedbanks(ByVal FileInfos() As FTPFile,
                                 Optional ByVal MsgIfNone As Boolean = False)

        Dim FB_i As String
        Dim MainFeedbanksList As New List(Of String)
        Dim FeedbanksToUpdate As New List(Of String)
        Dim FullPath As String
        Dim DateOnComputer As Date
        Dim DateOnServer As Date
        Dim Msg As String

        Dim FTP_List As String = My.Settings.Feedbanks_FTP_List
        If Trim(FTP_List) = "" Then Exit Sub

        'build the list of feedbanks in the ftp list

        Dim SplitFeedbanks() As String

        Dim FN As String

        ' Names are separated by "|||" and empty entries are dropped, so "A|||B" becomes
        ' A.jalnenex_feedbank and B.jalnenex_feedbank.
        SplitFeedbanks = FTP_List.Split({"|||"}, StringSplitOptions.RemoveEmptyEntries)

        ' now we have an array with each feedbank name. We want the file name since the ftp connection is already in 
        ' the directory for the shared feedbanks, so we just add .jalnenex_feedbank to the name

        For FB_Num As Integer = 0 To SplitFeedbanks.Count - 1
            FN = SplitFeedbanks(FB_Num) & ".jalnenex_feedbank"
            MainFeedbanksList.Add(FN)
        Next

        ' loop through the feedbanks and determine which ones need to be replaced


        If MainFeedbanksList.Count <= 0 Then Exit Sub

        For Each FB_i In MainFeedbanksList
            FullPath = Feedbanks_Folder_Path & "\" & FB_i

            ' Both dates start at 1900-01-01. A feedbank missing locally is offered if the server
            ' has it. One missing on the server is never offered.
            DateOnComputer = New Date(1900, 1, 1)
            DateOnServer = New Date(1900, 1, 1)


            If File.Exists(FullPath) Then
                ' Only the date part is compared, so a newer server copy from the same day is not
                ' detected.
                DateOnComputer = My.Computer.FileSystem.GetFileInfo(FullPath).LastWriteTime.Date
            End If

            ' We loop through the file infos and we find the information for the feedbank if it exists
            If Not IsNothing(FileInfos) AndAlso FileInfos.Length > 0 Then
                For FI_Num As Integer = 0 To FileInfos.Length - 1
                    ' The first file whose name matches exactly supplies the server date.
                    If FileInfos(FI_Num).Name = FB_i Then
                        DateOnServer = FileInfos(FI_Num).LastModified.Date
                        Exit For
                    End If
                Next
            End If

            If DateOnServer > DateOnComputer Then

                ' add it to the list of feedbanks to update
                FeedbanksToUpdate.Add(FB_i)

            End If
        Next


        If FeedbanksToUpdate.Count > 0 Then

            ' if there are any feedbanks not downloaded ask the user if they would like to download them

            If FeedbanksToUpdate.Count = 1 Then
                Msg = RM.GetString("There is a newer version of the following feedbank available:") & vbCrLf & vbCrLf &
                      vbTab & FeedbanksToUpdate(0) & vbCrLf & vbCrLf &
                      RM.GetString("Would you like to download it now?")

                ' Answering No skips every download, not just this one.
                If MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, RM.GetString("Download Feeebank?")) = MsgBoxResult.No Then Exit Sub
            Else
                Msg = RM.GetString("There is a newer versions of the following feedbanks available:") & vbCrLf
                For fb_num As Integer = 0 To FeedbanksToUpdate.Count - 1
                    Msg = Msg & vbCrLf & vbTab & FeedbanksToUpdate(fb_num)
                Next
                Msg = Msg & vbCrLf & vbCrLf & RM.GetString("Would you like to download them now?")

                If MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, RM.GetString("Download Feeebanks?")) = MsgBoxResult.No Then Exit Sub
            End If


            ' we get the ftp info from the settings
            Dim ServerAddress As String = My.Settings.Feedbanks_Server_Address
            Dim Directory As String = My.Settings.Feedbanks_Directory
            Dim UserName As String = My.Settings.Feedbanks_User_Name
            Dim PWD As String = My.Settings.Feedbanks_Password

            For fb_num As Integer = 0 To FeedbanksToUpdate.Count - 1

                ' One download window per feedbank. The same name is passed as both the local and
                ' the remote file.
                Dim dl As New clsFTP_Download(FeedbanksToUpdate(fb_num),
                                              "",
                                              FeedbanksToUpdate(fb_num),
                                              Now.Date,
                                              Feedbanks_Folder_Path,
                                              ServerAddress,
                                              Directory,
                                              UserName,
                                              PWD,
                                              FeedbanksToUpdate(fb_num))

                ' we don't have to worry about reading what is returned since the frmDownloading_FTP window handles that
                Dim ftpDownLoader As New frmDownloading_FTP(dl)
            Next
        Else
            If MsgIfNone Then
                Msg = RM.GetString("There are no new versions of your feedbanks available.")
                MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("No New Feedbanks Available"))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns "OK", "MISSING FEEDBANKS", or the exception message when the connection or listing
    ''' fails. Absent_FBs is always a new list and is filled only for "MISSING FEEDBANKS".
    ''' </summary>
    Function Test_Feedbanks_FTP_Connection(ServerAddress As String, Directory As String, UserName As String, PWD As String, FBs As List(Of String), ByRef Absent_FBs As List(Of String)) As String

        Absent_FBs = New List(Of String)


        ' connect to the server and get the files on the server
        Dim fileInfos() As FTPFile
        Dim ftpConnection As FTPConnection

        Try
            ftpConnection = New FTPConnection
            ftpConnection.ServerAddress = ServerAddress
            ftpConnection.ServerDirectory = Directory
            ftpConnection.UserName = UserName
            ftpConnection.Password = PWD
            ftpConnection.Connect()
            ftpConnection.TransferType = FTPTransferType.BINARY
            fileInfos = ftpConnection.GetFileInfos()
        Catch ex As Exception
            If ftpConnection IsNot Nothing AndAlso ftpConnection.IsConnected Then ftpConnection.Close()
            Return ex.Message
        End Try
        ftpConnection.Close()

        Dim FoundFiles As New List(Of String)
        Dim FullFBPath As String

        ' Cycle through and look for the files in the array
        If Not IsNothing(fileInfos) AndAlso Not FBs.Count = 0 Then

            For FB_Num As Integer = 0 To FBs.Count - 1
                FullFBPath = FBs(FB_Num) & ".jalnenex_feedbank"
                If fileInfos.Length > 0 Then
                    For F_Num As Integer = 0 To fileInfos.Length - 1
                        If fileInfos(F_Num).Name = FullFBPath Then
                            FoundFiles.Add(FBs(FB_Num))
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

        ' Duplicate names in FBs are each added to FoundFiles, so the counts still match when all
        ' are present.
        If FBs.Count = FoundFiles.Count Then
            Return "OK"

        Else
            ' we are missing some of the files

            If FBs.Count > 0 Then
                For FB_Num As Integer = 0 To FBs.Count - 1
                    If Not FoundFiles.Contains(FBs(FB_Num)) Then Absent_FBs.Add(FBs(FB_Num))
                Next
            End If

            Return "MISSING FEEDBANKS"
        End If

    End Function

End Module

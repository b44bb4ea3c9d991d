' Keeps a local copy of a company feed price list in step with a file on an FTP server, and
' applies those prices to the farm's feeds. Check_For_Pricing_File_Updates checks connectivity,
' the settings and a check interval, then lists the server directory and passes the listing to
' Update_Feed_Pricing_File. That method compares dates, asks the user, and after a download parses
' the text file through Process_Feed_Prices_File. Each parser builds a clsFeedPrices and
' serializes it to a .bin file beside the download, and Load_Feed_Prices_File later reads it back
' into the shared company_feed_prices. The reconcile methods compare each farm feed's last price
' update date with the price list date.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Module mod_Reconciling_Feed_Prices


    ''' <summary>
    ''' Returns True only when the server address, user name and file name settings all hold
    ''' non-blank text. The directory and password are not checked, so a blank password still counts
    ''' as configured.
    ''' </summary>
    Public Function Feed_Price_Reconciling_Info_Exists() As Boolean

        With My.Settings
            If Trim(.FPs_Server_Address) = "" OrElse Trim(.FPs_User_Name) = "" OrElse _
            Trim(.FPs_File_Name) = "" Then
                Return False
            Else
                Return True
            End If
        End With


    End Function


    ''' <summary>
    ''' Without ForceDownload, the check runs at most once per FPs_Check_Num_Days. For example, if
    ''' the last check was on the 1st with a 7-day interval, calls are skipped until the 8th. On
    ''' that day the stored date is reset to today and saved before connecting, so a failed
    ''' connection still counts as that period's check.
    ''' </summary>
    Public Sub Check_For_Pricing_File_Updates(Optional ByVal ForceDownload As Boolean = False)


        If mod_Main.Internet_Connection_Present = False Then
            Exit Sub
        End If

        Dim Connection_Information_OK As Boolean = True

        With My.Settings
            If Trim(.FPs_Server_Address) = "" OrElse Trim(.FPs_User_Name) = "" OrElse _
            Trim(.FPs_File_Name) = "" Then
                Connection_Information_OK = False
            End If
        End With

        If Connection_Information_OK = False Then
            Exit Sub
        End If

        If ForceDownload = False Then
            'exit sub if we need to
            If DateTime.Compare(My.Settings.FPs_Last_Date_Checked.AddDays(My.Settings.FPs_Check_Num_Days), DateTime.Now) > 0 Then
                Exit Sub
            Else
                My.Settings.FPs_Last_Date_Checked = Now.Date
            End If
        Else
            My.Settings.FPs_Last_Date_Checked = Now.Date
        End If

        My.Settings.Save()

        Dim FTPC As EnterpriseDT.Net.Ftp.FTPConnection
        Dim FileInfos() As EnterpriseDT.Net.Ftp.FTPFile
        Dim con_successful As Boolean = True

        Try
            FTPC = New EnterpriseDT.Net.Ftp.FTPConnection
            FTPC.ServerAddress = My.Settings.FPs_Server_Address
            FTPC.ServerDirectory = My.Settings.FPs_Directory
            FTPC.UserName = My.Settings.FPs_User_Name
            FTPC.Password = My.Settings.FPs_Password
            FTPC.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
            FTPC.Connect()
            FTPC.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.ASCII
            ' Only the directory listing is fetched here; the file itself is handled later by
            ' clsFTP_Download, and only if the user agrees.
            FileInfos = FTPC.GetFileInfos()
        Catch ex As Exception
            ' Any failure while connecting or listing closes an open connection and quietly skips
            ' the update, with no message to the user.
            If FTPC IsNot Nothing AndAlso FTPC.IsConnected Then FTPC.Close()
            con_successful = False
        End Try

        If con_successful Then
            ' The connection is closed before the listing is handed on, so no connection stays
            ' open while the user is being prompted.
            FTPC.Close()
            Update_Feed_Pricing_File(FileInfos)
        End If


    End Sub

    ''' <summary>
    ''' Returns the exception text if connecting or listing fails. It returns "OK" when a listing
    ''' entry's name equals FileName, and "FILE NOT PRESENT" otherwise, including when the listing
    ''' is empty or missing.
    ''' </summary>
    Public Function Test_FPs_FTP_Connection(ServerAddress As String, Directory As String, _
                                            UserName As String, PWD As String, FileName As String) As String

        Dim FTPC As EnterpriseDT.Net.Ftp.FTPConnection
        Dim FileInfos() As EnterpriseDT.Net.Ftp.FTPFile

        Try
            FTPC = New EnterpriseDT.Net.Ftp.FTPConnection
            FTPC.ServerAddress = ServerAddress
            FTPC.ServerDirectory = Directory
            FTPC.UserName = UserName
            FTPC.Password = PWD
            FTPC.Connect()
            FTPC.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.ASCII
            FileInfos = FTPC.GetFileInfos()
        Catch ex As Exception
            If FTPC IsNot Nothing AndAlso FTPC.IsConnected Then FTPC.Close()
            Return ex.Message
        End Try

        FTPC.Close()

        Dim Found_It As Boolean = False

        If IsNothing(FileInfos) = False AndAlso FileInfos.Length > 0 Then
            For n As Integer = 0 To FileInfos.Length - 1
                If FileInfos(n).Name = FileName Then
                    Found_It = True
                    Exit For
                End If
            Next
        End If

        If Found_It Then
            Return "OK"
        Else
            Return "FILE NOT PRESENT"
        End If


    End Function

    ''' <summary>
    ''' Decides whether to offer a download by comparing date-only values: the server file's
    ''' modified date against the local file's last write date. Sentinel dates keep the cases apart.
    ''' 1900-01-01 means the file was not in the listing, and nothing happens. 1899-01-01 means
    ''' there is no local copy, which gives the first-download prompt.
    ''' </summary>
    Public Sub Update_Feed_Pricing_File(ByVal FileInfos() As EnterpriseDT.Net.Ftp.FTPFile)

        Dim Pathname As String = mod_Main.Reconcile_Files_Folder_Path & "\" & My.Settings.FPs_File_Name

        Dim Server_File_Date As DateTime = New DateTime(1900, 1, 1)

        Dim Local_File_Date As DateTime

        If System.IO.File.Exists(Pathname) Then
            ' .Date drops the time of day. For example, a server copy changed on 5 March at 14:00
            ' and a local copy written on 5 March at 09:00 both become 5 March, so no prompt is
            ' shown.
            Local_File_Date = My.Computer.FileSystem.GetFileInfo(Pathname).LastWriteTime.Date
        Else
            Local_File_Date = New DateTime(1899, 1, 1)
        End If

        'now give user option to download or not
        If IsNothing(FileInfos) = False AndAlso FileInfos.Length > 0 Then
            For n As Integer = 0 To FileInfos.Length - 1
                If FileInfos(n).Name = My.Settings.FPs_File_Name Then
                    Server_File_Date = FileInfos(n).LastModified.Date
                    Exit For
                End If
            Next
        End If

        ' When both dates exist and the server date is the same as or older than the local one,
        ' neither branch sets Do_The_Download, so the method ends without prompting.
        If DateTime.Compare(Server_File_Date, New DateTime(1900, 1, 1)) > 0 Then

            Dim Do_The_Download As Boolean = False

            If DateTime.Compare(Local_File_Date, New DateTime(1899, 1, 1)) = 0 Then
                If MsgBox(RM.GetString("There is a company feed pricing file available.") & _
                            "  " & RM.GetString("Would you like to download it now?"), _
                            MsgBoxStyle.Question + MsgBoxStyle.YesNo, RM.GetString("Download New Feed Pricing File?")) = MsgBoxResult.No Then
                    Exit Sub
                Else
                    Do_The_Download = True
                End If
            ElseIf DateTime.Compare(Server_File_Date, Local_File_Date) > 0 Then
                If MsgBox(RM.GetString("There is a newer version of your company's feed pricing file available.") & _
                            "  " & RM.GetString("Would you like to download it now?"), _
                            MsgBoxStyle.Question + MsgBoxStyle.YesNo, RM.GetString("Download New Feed Pricing File?")) = MsgBoxResult.No Then
                    Exit Sub
                Else
                    Do_The_Download = True
                End If
            End If

            If Do_The_Download Then

                Dim FTPD As clsFTP_Download, DE As String


                Dim SN As String = ""
                Dim FN As String = My.Settings.FPs_File_Name
                Dim DFD As DateTime = Now.Date
                Dim Folder_PathName As String = mod_Main.Reconcile_Files_Folder_Path
                ' The description shown for the download is prefixed with CompanyID when one is
                ' set. SN is left blank and the download date is today.
                If mod_Main.CompanyID <> "" Then
                    DE = mod_Main.CompanyID & " " & RM.GetString("Feed Pricing File")
                Else
                    DE = RM.GetString("Feed Pricing File")
                End If
                With My.Settings
                    FTPD = New clsFTP_Download(DE, SN, FN, DFD, Folder_PathName, .FPs_Server_Address, .FPs_Directory, _
                                               .FPs_User_Name, .FPs_Password, .FPs_File_Name)
                End With
                Dim form As New frmDownloading_FTP(FTPD)
                ' The file is parsed only if it exists at Pathname once the download form has been
                ' created; with no local copy, the cached prices are left as they were.
                If System.IO.File.Exists(Pathname) Then
                    Process_Feed_Prices_File()
                End If

            End If


        End If


    End Sub


    ''' <summary>
    ''' Chooses the parser by CompanyID: one company ID has its own three-column layout, and every
    ''' other ID uses the standard five-column layout. Exceptions are swallowed. A bad line throws
    ''' before Save_Feed_Prices_File is reached, so the earlier .bin stays in place.
    ''' </summary>
    Public Sub Process_Feed_Prices_File()

        Dim Pathname As String = mod_Main.Reconcile_Files_Folder_Path & "\" & My.Settings.FPs_File_Name

        Dim Company As String = mod_Main.CompanyID

        Select Case Company
            Case "Syvetia"

                Try
                    Process_Syvetia_Feed_Prices_File(Pathname)
                Catch ex As Exception
                    'nada
                End Try

            Case Else

                Try
                    Process_JALNENEX_Standard_Feed_Prices_File(Pathname)
                Catch ex As Exception
                    'nada
                End Try

        End Select


    End Sub


    ''' <summary>
    ''' Standard layout: each line holds feed ID, name, source, mill ID and price, with double
    ''' quotes stripped from the four text fields. There must be no header line, and every line
    ''' needs at least five comma-separated fields with a numeric fifth field; otherwise indexing or
    ''' CSng throws and the whole file is discarded. -999 fills the old-price argument, the slot
    ''' that the preview method fills with WorkingPrice.
    ''' </summary>
    Public Sub Process_JALNENEX_Standard_Feed_Prices_File(ByVal FilePathName As String)

        Dim File_Date As DateTime = IO.File.GetLastWriteTime(FilePathName).Date

        ' Prices take effect from the file's last write date. The 3000-01-01 expiry means the
        ' expiry checks in the reconcile methods never reject this list in practice.
        Dim new_feed_prices As clsFeedPrices = New clsFeedPrices(File_Date, New DateTime(3000, 1, 1))

        Dim All_Data As String() = IO.File.ReadAllLines(FilePathName)

        Dim data_array As String()

        Dim company_feed_ID As String
        Dim feed_name As String
        Dim feed_source As String
        Dim mill_ID As String
        Dim feed_price As Single

        For Each Data_Row As String In All_Data

            data_array = Data_Row.Split(CChar(","))
            company_feed_ID = data_array(0).Replace(Chr(34), "")
            feed_name = data_array(1).Replace(Chr(34), "")
            feed_source = data_array(2).Replace(Chr(34), "")
            mill_ID = data_array(3).Replace(Chr(34), "")
            ' CSng parses using the current culture's decimal separator, so the file's number
            ' format must match the machine's settings.
            feed_price = CSng(data_array(4))

            'add to object
            new_feed_prices.Add_Feed_Price(company_feed_ID, feed_name, feed_source, mill_ID, -999, feed_price, File_Date)


        Next

        'save file object
        Save_Feed_Prices_File(new_feed_prices)


    End Sub

    ''' <summary>
    ''' Three-column layout for one company ID: name, source and price. The first field keeps any
    ''' quotes and is passed in the argument position the standard parser uses for the mill ID. The
    ''' source has its quotes stripped. The feed ID is blank and the name argument is a fixed
    ''' literal.
    ''' </summary>
    Public Sub Process_Syvetia_Feed_Prices_File(ByVal FilePathName As String)

        Dim File_Date As DateTime = IO.File.GetLastWriteTime(FilePathName).Date

        Dim new_feed_prices As clsFeedPrices = New clsFeedPrices(File_Date, New DateTime(3000, 1, 1))

        Dim All_Data As String() = IO.File.ReadAllLines(FilePathName)

        Dim data_array As String()

        Dim feed_name As String
        Dim feed_source As String
        Dim feed_price As Single

        For Each Data_Row As String In All_Data

            data_array = Data_Row.Split(CChar(","))
            feed_name = data_array(0)
            feed_source = data_array(1).Replace(Chr(34), "")


            feed_price = CSng(data_array(2))

            'add to object
            new_feed_prices.Add_Feed_Price("", "Syvetia", feed_source, feed_name, -999, feed_price, File_Date)


        Next

        'save file object
        Save_Feed_Prices_File(new_feed_prices)


    End Sub

    ''' <summary>
    ''' Serializes the whole price list with BinaryFormatter to the downloaded file's name with a
    ''' .bin extension, in the same folder; for example, prices.csv gives prices.bin.
    ''' FileMode.Create overwrites any earlier cache, and FileShare.None blocks other access while
    ''' writing.
    ''' </summary>
    Public Sub Save_Feed_Prices_File(ByVal FPs As clsFeedPrices)

        Dim formatter As New BinaryFormatter

        'write object 
        Dim Save_File_Path_Name As String = mod_Main.Reconcile_Files_Folder_Path & "\" & _
                                            Path.GetFileNameWithoutExtension(My.Settings.FPs_File_Name) & ".bin"
        Using aFileStream As New FileStream(Save_File_Path_Name, FileMode.Create, _
                                           FileAccess.Write, FileShare.None)
            formatter.Serialize(aFileStream, FPs)
        End Using


    End Sub

    ''' <summary>
    ''' Restores the cache into the shared company_feed_prices, or sets it to Nothing when no .bin
    ''' exists. Reconcile_Farm_Feed_Prices then does nothing. The path must be built exactly as in
    ''' Save_Feed_Prices_File. Deserialization errors are not caught here.
    ''' </summary>
    Public Sub Load_Feed_Prices_File()


        Dim formatter As New BinaryFormatter
        'see if there's a file object saved that we can use
        Dim Load_File_Path_Name As String = mod_Main.Reconcile_Files_Folder_Path & "\" & _
                                            Path.GetFileNameWithoutExtension(My.Settings.FPs_File_Name) & ".bin"

        If File.Exists(Load_File_Path_Name) Then
            Using aFileStream As FileStream = File.OpenRead(Load_File_Path_Name)
                company_feed_prices = CType(formatter.Deserialize(aFileStream), clsFeedPrices)
            End Using
        Else
            company_feed_prices = Nothing
        End If

    End Sub


    ''' <summary>
    ''' Builds a preview of the price changes without touching the farm. Each entry keeps the feed's
    ''' current WorkingPrice and update date next to the new price. An expired list gives an empty
    ''' result that carries the same dates.
    ''' </summary>
    Public Function Get_Farm_Feeds_To_Reconcile_Prices(ByVal FPs_Full_List As clsFeedPrices) As clsFeedPrices


        Dim feeds_to_update As clsFeedPrices = New clsFeedPrices(FPs_Full_List.Prices_Date, FPs_Full_List.Prices_Expiration_Date)

        If DateTime.Compare(FPs_Full_List.Prices_Expiration_Date, Now.Date) < 0 Then
            'nope, expired
            Return feeds_to_update
        End If

        Dim new_price As Single = -999

        Dim FPs_File_Date As DateTime = FPs_Full_List.Prices_Date

        If IsNothing(farm.Feeds) = False AndAlso farm.Feeds.Count > 0 Then

            For n As Integer = 0 To farm.Feeds.Count - 1

                With farm.Feeds(n)
                    ' The comparison is strict: a feed updated on or after the price list date is
                    ' left alone, so running this again does not re-apply the same prices.
                    If DateTime.Compare(.Price_LastUpdateDate, FPs_File_Date) < 0 Then
                        Select Case CompanyID
                            Case Is = "Syvetia"

                                Dim Syvetia_Multiplier As Single = 0.907

                                ' For two company IDs the looked-up price is divided by 0.907; for
                                ' example, 181.4 becomes 200. One of those IDs matches only on
                                ' source ID and mill ID, with blank name and source.
                                new_price = FPs_Full_List.Feed_Price("", "", .SourceID, .Mill_ID) / Syvetia_Multiplier


                            Case Is = "ZENRIREN"
                                Dim ZENRIREN_Multiplier As Single = 0.907

                                new_price = FPs_Full_List.Feed_Price(.Name, .Source, .SourceID, .Mill_ID) / ZENRIREN_Multiplier

                            Case Else
                                new_price = FPs_Full_List.Feed_Price(.Name, .Source, .SourceID, .Mill_ID)
                        End Select
                        ' A negative lookup result, like the -999 starting value, is treated as no
                        ' price found, and the feed is left out.
                        If new_price >= 0 Then
                            'add it
                            feeds_to_update.Add_Feed_Price(.Name, .Source, .SourceID, .Mill_ID, .WorkingPrice, new_price, .Price_LastUpdateDate)
                        End If

                    End If
                End With


            Next

        End If

        Return feeds_to_update

    End Function

    ''' <summary>
    ''' Applies prices to the farm using the same expiry and update-date rules as the preview. Each
    ''' match goes through Action__Edit_Farm_Feed on the WorkingPrice field, passing the old and new
    ''' price and the Price_Reconcile caller.
    ''' </summary>
    Public Sub Reconcile_Farm_Feed_Prices(ByVal FPs As clsFeedPrices)

        'assume new file is downloaded and processed by now

        Dim new_price As Single = -999

        If IsNothing(FPs) Then 'Then exit early if we have to
            Exit Sub
        End If

        ' The list counts as expired only when its expiry date is before today; a list that
        ' expires today is still applied.
        If DateTime.Compare(FPs.Prices_Expiration_Date, Now.Date) < 0 Then
            'nope, expired
            Exit Sub
        End If

        Dim FPs_File_Date As DateTime = FPs.Prices_Date

        If IsNothing(farm.Feeds) = False AndAlso farm.Feeds.Count > 0 Then

            For n As Integer = 0 To farm.Feeds.Count - 1

                With farm.Feeds(n)
                    If DateTime.Compare(.Price_LastUpdateDate, FPs_File_Date) < 0 Then
                        Select Case CompanyID
                            Case Is = "Syvetia"
                                new_price = FPs.Feed_Price("", "", .SourceID, .Mill_ID)
                            Case Else
                                new_price = FPs.Feed_Price(.Name, .Source, .SourceID, .Mill_ID)
                        End Select
                        If new_price >= 0 Then
                            Action__Edit_Farm_Feed(.Name, .Source, .SourceID, .Mill_ID, "WorkingPrice", _
                                               .WorkingPrice, new_price, Action_Caller.Price_Reconcile, True, True)
                        End If

                    End If
                End With


            Next

        End If

    End Sub

End Module

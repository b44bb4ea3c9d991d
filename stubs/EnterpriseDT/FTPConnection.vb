' Stands in for EnterpriseDT edtFTPnet (EnterpriseDT.Net.Ftp.FTPConnection and its enums and event
' arguments), which can't be had here. The calls go to a real FTP server through the framework's own
' FtpWebRequest, one request per command; where the framework keeps the control connection open
' between them (in this FTPConnection's own connection group), Close ends it. With the environment
' variable JALNENEX_SERVER_FOLDER set to a folder on this machine, that folder stands in for whatever
' server is named: ServerDirectory is a folder in it, and its files are listed and fetched from there.
Imports System.IO
Imports System.Net

Namespace EnterpriseDT.Net.Ftp

    Public Enum FTPTransferType
        ASCII
        BINARY
    End Enum

    ''' <summary>Passive mode only (the framework's default), the one mode the callers set.</summary>
    Public Enum FTPConnectMode
        PASV
    End Enum

    Public Class BytesTransferredEventArgs
        Inherits EventArgs
    End Class

    Public Class FTPConnection

        Public Property ServerAddress As String
        ''' <summary>Folder relative to the login folder that the file commands work in.</summary>
        Public Property ServerDirectory As String
        Public Property UserName As String
        Public Property Password As String
        Public Property ConnectMode As FTPConnectMode
        Public Property TransferType As FTPTransferType = FTPTransferType.BINARY
        ''' <summary>BytesTransferred is raised each time this many more bytes have moved (0: never).</summary>
        Public Property TransferNotifyInterval As Long

        ''' <summary>Raised during DownloadFile every TransferNotifyInterval bytes.</summary>
        Public Event BytesTransferred(ByVal sender As Object, ByVal e As BytesTransferredEventArgs)

        Private ReadOnly _Group As String = Guid.NewGuid().ToString()
        Private _Connected As Boolean
        Private _Cancelled As Boolean
        Private _Active As FtpWebRequest

        ''' <summary>Logs in; throws when the server can't be reached or refuses the login.</summary>
        Public Sub Connect()
            If Served() AndAlso Not Directory.Exists(Local("")) Then Throw New IOException("550 " & ServerDirectory & ": No such directory.")
            _Connected = True
            If Served() Then Return
            Try
                Using Response = Send(WebRequestMethods.Ftp.PrintWorkingDirectory, "")
                End Using
            Catch
                _Connected = False
                Throw
            End Try
        End Sub

        ''' <summary>One entry per name in ServerDirectory, with the server's modification time.</summary>
        Public Function GetFileInfos() As FTPFile()
            If Served() Then
                Return Array.ConvertAll(New DirectoryInfo(Local("")).GetFileSystemInfos(),
                                        Function(Entry) New FTPFile(Entry.Name, If(TypeOf Entry Is FileInfo, Entry.LastWriteTime, Date.MinValue)))
            End If
            Dim Names As New List(Of String)
            Using Response = Send(WebRequestMethods.Ftp.ListDirectory, ""),
                  Reader As New StreamReader(Response.GetResponseStream())
                Dim Line As String = Reader.ReadLine()
                Do While Line IsNot Nothing
                    ' Some servers list names with the folder in front.
                    Line = Line.Substring(Line.LastIndexOf("/"c) + 1)
                    If Line <> "" AndAlso Line <> "." AndAlso Line <> ".." Then Names.Add(Line)
                    Line = Reader.ReadLine()
                Loop
            End Using
            Dim Files As New List(Of FTPFile)
            For Each Name As String In Names
                Dim Modified As Date = Date.MinValue
                Try
                    Using Response = Send(WebRequestMethods.Ftp.GetDateTimestamp, Name)
                        Modified = Response.LastModified
                    End Using
                Catch ex As WebException
                    ' A folder has no timestamp of its own (the server answers 550).
                End Try
                Files.Add(New FTPFile(Name, Modified))
            Next
            Return Files.ToArray()
        End Function

        Public Function GetSize(ByVal RemoteFile As String) As Long
            If Served() Then Return New FileInfo(Local(RemoteFile)).Length
            Using Response = Send(WebRequestMethods.Ftp.GetFileSize, RemoteFile)
                Return Response.ContentLength
            End Using
        End Function

        ''' <summary>
        ''' Copies RemoteFile (in ServerDirectory) to LocalPath. After CancelTransfer it throws with the
        ''' message "Transfer cancelled.", with the local file already closed.
        ''' </summary>
        Public Sub DownloadFile(ByVal LocalPath As String, ByVal RemoteFile As String)
            _Cancelled = False
            Try
                Using Source As Stream = If(Served(), File.OpenRead(Local(RemoteFile)), Send(WebRequestMethods.Ftp.DownloadFile, RemoteFile).GetResponseStream()),
                      Target As New FileStream(LocalPath, FileMode.Create, FileAccess.Write)
                    Dim Buffer(65535) As Byte
                    Dim Total As Long = 0, NextNotice As Long = TransferNotifyInterval
                    Dim Count As Integer = Source.Read(Buffer, 0, Buffer.Length)
                    Do While Count > 0
                        Target.Write(Buffer, 0, Count)
                        Total += Count
                        If TransferNotifyInterval > 0 AndAlso Total >= NextNotice Then
                            NextNotice = Total + TransferNotifyInterval
                            RaiseEvent BytesTransferred(Me, New BytesTransferredEventArgs)
                        End If
                        If _Cancelled Then Exit Do
                        Count = Source.Read(Buffer, 0, Buffer.Length)
                    Loop
                End Using
            Catch ex As Exception When _Cancelled
            Finally
                _Active = Nothing
            End Try
            If _Cancelled Then Throw New IOException("Transfer cancelled.")
        End Sub

        ''' <summary>Stops the running DownloadFile (may be called from another thread).</summary>
        Public Sub CancelTransfer()
            _Cancelled = True
            Dim Active As FtpWebRequest = _Active
            If Active IsNot Nothing Then Active.Abort()
        End Sub

        ''' <summary>True from a successful Connect until Close.</summary>
        Public ReadOnly Property IsConnected As Boolean
            Get
                Return _Connected
            End Get
        End Property

        ''' <summary>Closes the control connection; Abruptly also stops a running transfer.</summary>
        Public Sub Close(Optional ByVal Abruptly As Boolean = False)
            If Abruptly Then CancelTransfer()
            If _Connected AndAlso Not Served() Then ServicePointManager.FindServicePoint(Address("")).CloseConnectionGroup(_Group)
            _Connected = False
        End Sub

        Private Shared Function Served() As Boolean
            Return Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("JALNENEX_SERVER_FOLDER"))
        End Function

        ''' <summary>The path of RemoteFile in ServerDirectory under JALNENEX_SERVER_FOLDER.</summary>
        Private Function Local(ByVal RemoteFile As String) As String
            Dim Folder As String = If(ServerDirectory, "").Replace("\"c, "/"c).Trim("/"c)
            Return Path.Combine(Environment.GetEnvironmentVariable("JALNENEX_SERVER_FOLDER"), Folder, RemoteFile)
        End Function

        Private Function Address(ByVal RemoteFile As String) As Uri
            Dim Folder As String = If(ServerDirectory, "").Replace("\"c, "/"c).Trim("/"c)
            Return New Uri("ftp://" & ServerAddress & "/" & If(Folder = "", "", Folder & "/") & RemoteFile)
        End Function

        Private Function Send(ByVal Method As String, ByVal RemoteFile As String) As FtpWebResponse
            If Not _Connected Then Throw New InvalidOperationException("The FTP connection is not open.")
            Dim Request = CType(WebRequest.Create(Address(RemoteFile)), FtpWebRequest)
            Request.Method = Method
            Request.Credentials = New NetworkCredential(UserName, Password)
            Request.UseBinary = (TransferType = FTPTransferType.BINARY)
            Request.KeepAlive = True
            Request.ConnectionGroupName = _Group
            _Active = Request
            Return CType(Request.GetResponse(), FtpWebResponse)
        End Function

    End Class

End Namespace

' Downloads one named file from an FTP server in binary mode into a local folder and reports
' progress through the Interval_Reached event. The constructor stores the connection and
' destination details. Download_File_From_FTP then creates the connection, sizes the notify
' interval from the remote file size, and downloads the file. Each library progress callback is
' forwarded as Interval_Reached. Cancel_Download uses the connection that Download_File_From_FTP
' creates, so the download must already have started.
Imports EnterpriseDT.Net.Ftp


Public Class clsFTP_Download
    Private _Title As String
    Private _Download_Name As String
    Private _Download_Date As Date
    Private _Description As String
    Private _Download_Location As String
    Private _ServerAddress As String
    Private _Directory As String
    Private _UserName As String
    Private _PWD As String
    Private _FileName As String
    Private _Download_Size As Long
    Private _Download_Interval As Integer
    Private _Show_Download_Finished As Boolean
    Public Event Interval_Reached As EventHandler
    ''' <summary>
    ''' Declared WithEvents so ftp_BytesTransferred is attached to each new connection assigned in
    ''' Download_File_From_FTP.
    ''' </summary>
    Public WithEvents ftp As FTPConnection

    ' Default constructor  
    Public Sub New(ByVal Title As String, ByVal Description As String, ByVal Download_Name As String, ByVal Download_Date As Date, ByVal Download_Location As String, ByVal ServerAddress As String, ByVal Directory As String, ByVal UserName As String, ByVal PWD As String, ByVal FileName As String)
        _Title = Title
        _Description = Description
        _Download_Name = Download_Name
        _Download_Date = Download_Date
        _Download_Location = Download_Location
        _ServerAddress = ServerAddress
        _Directory = Directory
        _UserName = UserName
        _PWD = PWD
        _FileName = FileName

    End Sub

    ' Copy constructor.  
    Public Sub New(ByVal Download As clsFTP_Download)

        ' Copy the data members from the source object.  
        With Download
            _Title = .Title
            _Description = .Description
            _Download_Name = .Download_Name
            _Download_Date = .Download_Date
            _Download_Location = .Download_Location
            _ServerAddress = .ServerAddress
            _Directory = .Directory
            _UserName = .UserName
            _PWD = .PWD
            _FileName = .FileName

        End With

    End Sub

    Public ReadOnly Property Title() As String
        Get
            Return _Title
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return _Description
        End Get
    End Property
    Public ReadOnly Property Download_Name() As String
        Get
            Return _Download_Name
        End Get
    End Property
    Public ReadOnly Property Download_Date() As Date
        Get
            Return _Download_Date
        End Get
    End Property
    Public ReadOnly Property Download_Location() As String
        Get
            Return _Download_Location
        End Get
    End Property
    Public ReadOnly Property ServerAddress() As String
        Get
            Return _ServerAddress
        End Get
    End Property
    Public ReadOnly Property Directory() As String
        Get
            Return _Directory
        End Get
    End Property
    Public ReadOnly Property UserName() As String
        Get
            Return _UserName
        End Get
    End Property
    Public ReadOnly Property PWD() As String
        Get
            Return _PWD
        End Get
    End Property
    Public ReadOnly Property FileName() As String
        Get
            Return _FileName
        End Get
    End Property
    ''' <summary>
    ''' Joins the folder and name with a backslash, e.g. "C:\Data" and "herd.zip" give
    ''' "C:\Data\herd.zip". It uses the same form as the local target in Download_File_From_FTP, so
    ''' the cancel cleanup deletes the file that was written.
    ''' </summary>
    Public ReadOnly Property Download_PathName() As String
        Get
            Return _Download_Location & "\" & _Download_Name
        End Get
    End Property
    Public ReadOnly Property Show_Download_Finished() As Boolean
        Get
            Return _Show_Download_Finished
        End Get
    End Property

    Public Sub Download_File_From_FTP()
        Try
            ftp = New FTPConnection()
            ftp.ServerAddress = ServerAddress
            ftp.ServerDirectory = Directory
            ftp.UserName = UserName
            ftp.Password = PWD
            ftp.Connect()
            ftp.TransferType = FTPTransferType.BINARY
            ' _Download_Name is both the remote file name and the local file name; FileName is not
            ' used here.
            _Download_Size = ftp.GetSize(_Download_Name)
            ' Aims for about 100 progress events, e.g. 250,000 bytes gives an interval of 2,500.
            ' Sizes of 50 bytes or less round to 0.
            _Download_Interval = CInt(_Download_Size / 100)
            ftp.TransferNotifyInterval = _Download_Interval
            ftp.DownloadFile(_Download_Location & "\" & _Download_Name, _Download_Name)
            ftp.Close()
        Catch ex As Exception
            ' Cancellation is recognised only by this exact message text. The exception is then
            ' swallowed, so the caller returns normally after the partial file is removed.
            If ex.Message = "Transfer cancelled." Then
                My.Computer.FileSystem.DeleteFile(Download_PathName)
            Else
                ' Any other failure forcibly closes a live connection and rethrows a generic
                ' error, discarding the original message.
                If ftp IsNot Nothing AndAlso ftp.IsConnected Then ftp.Close(True)
                Throw New ApplicationException("Download Failed")
            End If
        End Try
    End Sub
    Private Sub ftp_BytesTransferred(ByVal sender As Object, ByVal e As EnterpriseDT.Net.Ftp.BytesTransferredEventArgs) Handles ftp.BytesTransferred
        ' Sends no byte counts, so listeners can only count ticks, each roughly one percent of the
        ' file.
        RaiseEvent Interval_Reached(Me, EventArgs.Empty)
    End Sub
    Public Sub Cancel_Download()
        ' The running DownloadFile then fails with the cancellation exception that
        ' Download_File_From_FTP handles.
        ftp.CancelTransfer()
        ftp.Close(True)
    End Sub

End Class

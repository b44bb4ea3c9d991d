' Stands in for SprightlySoftAWS (SprightlySoftAWS.S3.DownloadEstimate and its State), which can't be
' had here: builds Amazon S3 request addresses, signs them (S3 signature version 2, HMAC-SHA1) and
' downloads an object to a local file through the framework's own WebRequest, reporting its
' progress and an estimate of the time left. With the environment variable JALNENEX_SERVER_FOLDER set
' to a folder on this machine, that folder stands in for the S3 host: a bucket is a folder in it and
' a key a file there, addressed by a file URI, so a download copies the file and a missing file fails
' as a missing object does.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text

Namespace SprightlySoftAWS.S3

    Public Enum State
        Inactive
        Active
    End Enum

    Public Class DownloadEstimate

        ''' <summary>Raised when the whole percentage done changes.</summary>
        Public Event ProgressChangedEvent()
        ''' <summary>Raised about once a second during a transfer, so the time estimate stays fresh.</summary>
        Public Event ProgressUpdateEvent()
        ''' <summary>Raised when State changes: Active as the transfer starts, Inactive when it ends.</summary>
        Public Event StateChangedEvent()

        Public ReadOnly Property State As State = State.Inactive
        Public ReadOnly Property BytesTotal As Long
        Public ReadOnly Property BytesTransfered As Long
        Public ReadOnly Property SecondsRemaining As Long

        Private _Aborted As Boolean
        Private _Request As WebRequest

        ''' <summary>
        ''' Path-style address of an object: for example (True, "s3.amazonaws.com", "bucket", "PDFs/A B.pdf", "")
        ''' gives https://s3.amazonaws.com/bucket/PDFs/A%20B.pdf; with JALNENEX_SERVER_FOLDER set, the
        ''' file URI of Folder/bucket/PDFs/A B.pdf.
        ''' </summary>
        Public Function BuildS3RequestURL(ByVal UseSSL As Boolean, ByVal RequestEndpoint As String, ByVal BucketName As String,
                                          ByVal KeyName As String, ByVal QueryString As String) As String
            Dim Folder As String = Environment.GetEnvironmentVariable("JALNENEX_SERVER_FOLDER")
            If Not String.IsNullOrEmpty(Folder) Then Return New Uri(Path.GetFullPath(Path.Combine(Folder, BucketName, KeyName))).AbsoluteUri
            Dim Url As String = If(UseSSL, "https://", "http://") & RequestEndpoint & "/" & Uri.EscapeDataString(BucketName)
            If KeyName <> "" Then
                Url &= "/" & String.Join("/", Array.ConvertAll(KeyName.Split("/"c), Function(Part) Uri.EscapeDataString(Part)))
            End If
            If QueryString <> "" Then Url &= "?" & QueryString
            Return Url
        End Function

        ''' <summary>
        ''' The Authorization header value "AWS AccessKey:Signature" for a request to RequestURL with the
        ''' given method and headers (x-amz-date stands in for Date).
        ''' </summary>
        Public Function GetS3AuthorizationValue(ByVal RequestURL As String, ByVal RequestMethod As String,
                                                ByVal ExtraRequestHeaders As Dictionary(Of String, String),
                                                ByVal AWSAccessKeyId As String, ByVal AWSSecretAccessKey As String) As String
            Dim Headers As New SortedDictionary(Of String, String)(StringComparer.Ordinal)
            For Each Header In ExtraRequestHeaders
                Headers(Header.Key.ToLowerInvariant()) = Header.Value.Trim()
            Next
            Dim ToSign As New StringBuilder
            ToSign.Append(RequestMethod).Append(vbLf)
            ToSign.Append(Value(Headers, "content-md5")).Append(vbLf)
            ToSign.Append(Value(Headers, "content-type")).Append(vbLf)
            ToSign.Append(If(Headers.ContainsKey("x-amz-date"), "", Value(Headers, "date"))).Append(vbLf)
            For Each Header In Headers
                If Header.Key.StartsWith("x-amz-") Then ToSign.Append(Header.Key).Append(":").Append(Header.Value).Append(vbLf)
            Next
            Dim Address As New Uri(RequestURL)
            ToSign.Append(Address.AbsolutePath).Append(Address.Query)
            Using Hmac As New HMACSHA1(Encoding.UTF8.GetBytes(AWSSecretAccessKey))
                Return "AWS " & AWSAccessKeyId & ":" & Convert.ToBase64String(Hmac.ComputeHash(Encoding.UTF8.GetBytes(ToSign.ToString())))
            End Using
        End Function

        ''' <summary>
        ''' Sends the request and writes the answer's body into LocalFile.part, which replaces LocalFile
        ''' once the whole body has arrived: True then; False on any failure or Abort, and a LocalFile
        ''' that was there stays as it was. The callers never resume (ResumeDownload is always False).
        ''' </summary>
        Public Function DownloadFile(ByVal RequestURL As String, ByVal RequestMethod As String,
                                     ByVal ExtraRequestHeaders As Dictionary(Of String, String),
                                     ByVal LocalFile As String, ByVal ResumeDownload As Boolean) As Boolean
            _Aborted = False
            _BytesTotal = 0 : _BytesTransfered = 0 : _SecondsRemaining = 0
            Dim TargetFile As String = LocalFile & ".part"
            Dim Done As Boolean = False
            Try
                _Request = WebRequest.Create(RequestURL)
                _Request.Method = RequestMethod
                For Each Header In ExtraRequestHeaders
                    _Request.Headers.Add(Header.Key, Header.Value)
                Next
                Using Response = _Request.GetResponse(),
                      Source = Response.GetResponseStream(),
                      Target As New FileStream(TargetFile, FileMode.Create, FileAccess.Write)
                    _BytesTotal = Math.Max(Response.ContentLength, 0)
                    SetState(State.Active)
                    Dim Started = DateTime.UtcNow, LastUpdate = Started
                    Dim LastPercent As Long = -1
                    Dim Buffer(65535) As Byte
                    Dim Count As Integer = Source.Read(Buffer, 0, Buffer.Length)
                    Do While Count > 0 AndAlso Not _Aborted
                        Target.Write(Buffer, 0, Count)
                        _BytesTransfered += Count
                        Dim Seconds As Double = (DateTime.UtcNow - Started).TotalSeconds
                        If Seconds > 0 AndAlso _BytesTotal > 0 Then
                            _SecondsRemaining = CLng((_BytesTotal - _BytesTransfered) * Seconds / _BytesTransfered)
                        End If
                        Dim Percent As Long = If(_BytesTotal > 0, _BytesTransfered * 100 \ _BytesTotal, 0)
                        If Percent <> LastPercent Then
                            LastPercent = Percent
                            RaiseEvent ProgressChangedEvent()
                        End If
                        If (DateTime.UtcNow - LastUpdate).TotalSeconds >= 1 Then
                            LastUpdate = DateTime.UtcNow
                            RaiseEvent ProgressUpdateEvent()
                        End If
                        Count = Source.Read(Buffer, 0, Buffer.Length)
                    Loop
                    Done = Not _Aborted AndAlso (Response.ContentLength < 0 OrElse _BytesTransfered = _BytesTotal)
                End Using
            Catch ex As Exception
                Done = False
            Finally
                _Request = Nothing
                SetState(State.Inactive)
            End Try
            If Done Then
                If File.Exists(LocalFile) Then File.Delete(LocalFile)
                File.Move(TargetFile, LocalFile)
            ElseIf File.Exists(TargetFile) Then
                File.Delete(TargetFile)
            End If
            Return Done
        End Function

        ''' <summary>Stops a running DownloadFile (may be called from another thread); it then returns False.</summary>
        Public Sub Abort()
            _Aborted = True
            Dim Request As WebRequest = _Request
            If Request IsNot Nothing Then Request.Abort()
        End Sub

        Private Sub SetState(ByVal NewState As State)
            If _State = NewState Then Return
            _State = NewState
            RaiseEvent StateChangedEvent()
        End Sub

        Private Shared Function Value(ByVal Headers As SortedDictionary(Of String, String), ByVal Name As String) As String
            Dim Found As String = ""
            Headers.TryGetValue(Name, Found)
            Return Found
        End Function

    End Class

End Namespace

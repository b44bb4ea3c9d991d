' Stands in for EnterpriseDT edtFTPnet's EnterpriseDT.Net.Ftp.FTPFile: one entry of a server folder
' listing, as returned by FTPConnection.GetFileInfos.
Namespace EnterpriseDT.Net.Ftp

    Public Class FTPFile

        Public Sub New(ByVal Name As String, ByVal LastModified As Date)
            Me.Name = Name
            Me.LastModified = LastModified
        End Sub

        Public ReadOnly Property Name As String
        ''' <summary>The server's modification time; Date.MinValue for a folder.</summary>
        Public ReadOnly Property LastModified As Date

    End Class

End Namespace

' Stands in for the ADODB COM library (Microsoft ActiveX Data Objects): the Connection the program
' opens only to hand to an ADOX.Catalog. It runs no commands; Open checks that the database file
' named by "Data Source=" is there.
Imports System.Data.Common
Imports System.IO

Namespace ADODB

    Public Enum ConnectOptionEnum
        adConnectUnspecified = -1
    End Enum

    Public Class Connection

        Public Sub Open(ByVal ConnectionString As String, ByVal UserID As String, ByVal Password As String, ByVal Options As ConnectOptionEnum)
            Dim Builder As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Dim DataSource As String = CStr(Builder("Data Source"))
            If Not File.Exists(DataSource) Then Throw New FileNotFoundException("Could not find file '" & DataSource & "'.", DataSource)
        End Sub

        Public Sub Close()
        End Sub

    End Class

End Namespace

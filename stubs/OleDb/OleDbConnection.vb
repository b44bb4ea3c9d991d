' Stands in for the Jet/ACE OleDb provider (System.Data.OleDb) on SQLite: the file named by
' "Data Source=" is a SQLite file, opened through Mono.Data.Sqlite. The Jet password and the
' other Jet keys of the connection string are accepted and not enforced.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection

        Friend ReadOnly Sqlite As SqliteConnection
        Friend ReadOnly FileName As String = ""

        Public Sub New(ByVal ConnectionString As String)
            ' Provider, Jet OLEDB:Database Password, Mode and Engine Type are Jet's own: only the
            ' file is taken.
            For Each Part As String In ConnectionString.Split(";"c)
                Dim Eq As Integer = Part.IndexOf("="c)
                If Eq > 0 AndAlso String.Equals(Part.Substring(0, Eq).Trim, "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    FileName = JetSql.LocalPath(Part.Substring(Eq + 1).Trim)
                End If
            Next
            Dim Builder As New SqliteConnectionStringBuilder
            Builder.DataSource = FileName
            Sqlite = New SqliteConnection(Builder.ConnectionString)
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            ' Jet opens only a file that is there (ADOX Catalog.Create makes new ones); SQLite would
            ' make an empty one.
            If Not IO.File.Exists(FileName) Then Throw New IO.FileNotFoundException("Could not find file '" & FileName & "'.", FileName)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Sub Dispose()
            Sqlite.Dispose()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Sqlite.BeginTransaction())
        End Function

        Public Function BeginTransaction(ByVal Level As IsolationLevel) As OleDbTransaction
            ' SQLite's transactions are serializable, which covers the read-committed level asked for.
            Return New OleDbTransaction(Sqlite.BeginTransaction())
        End Function

        ''' <summary>The Columns collection: TABLE_NAME, COLUMN_NAME and ORDINAL_POSITION, restricted by
        ''' (catalog, schema, table, column).</summary>
        Public Function GetSchema(ByVal CollectionName As String, ByVal Restrictions As String()) As DataTable
            If Not String.Equals(CollectionName, "Columns", StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("Schema collection not kept: " & CollectionName)
            Dim Result As New DataTable("Columns")
            Result.Columns.Add("TABLE_NAME", GetType(String))
            Result.Columns.Add("COLUMN_NAME", GetType(String))
            Result.Columns.Add("ORDINAL_POSITION", GetType(Long))
            For Each Row As DataRow In GetOleDbSchemaTable(OleDbSchemaGuid.Tables, {Nothing, Nothing, Restriction(Restrictions, 2), "TABLE"}).Rows
                Dim TableName As String = CStr(Row("TABLE_NAME"))
                Using Cmd As New SqliteCommand("PRAGMA table_info(" & JetSql.Quoted(TableName) & ")", Sqlite)
                    Using Rdr As SqliteDataReader = Cmd.ExecuteReader()
                        While Rdr.Read()
                            Dim ColumnName As String = CStr(Rdr("name"))
                            If Matches(Restriction(Restrictions, 3), ColumnName) Then Result.Rows.Add(TableName, ColumnName, CLng(Rdr("cid")) + 1)
                        End While
                    End Using
                End Using
            Next
            Return Result
        End Function

        ''' <summary>The Tables rowset: TABLE_NAME and TABLE_TYPE (TABLE, VIEW, or SYSTEM TABLE for
        ''' SQLite's own), restricted by (catalog, schema, table, type).</summary>
        Public Function GetOleDbSchemaTable(ByVal Schema As Guid, ByVal Restrictions As Object()) As DataTable
            If Schema <> OleDbSchemaGuid.Tables Then Throw New ArgumentException("Schema rowset not kept.")
            Dim Result As New DataTable("Tables")
            Result.Columns.Add("TABLE_NAME", GetType(String))
            Result.Columns.Add("TABLE_TYPE", GetType(String))
            Using Cmd As New SqliteCommand("SELECT name, type FROM sqlite_master WHERE type IN ('table', 'view') ORDER BY name", Sqlite)
                Using Rdr As SqliteDataReader = Cmd.ExecuteReader()
                    While Rdr.Read()
                        Dim TableName As String = CStr(Rdr("name"))
                        Dim TableType As String = If(TableName.StartsWith("sqlite_", StringComparison.OrdinalIgnoreCase), "SYSTEM TABLE", CStr(Rdr("type")).ToUpperInvariant)
                        If Matches(Restriction(Restrictions, 2), TableName) AndAlso Matches(Restriction(Restrictions, 3), TableType) Then Result.Rows.Add(TableName, TableType)
                    End While
                End Using
            End Using
            Return Result
        End Function

        Private Shared Function Restriction(ByVal Restrictions As Object(), ByVal Index As Integer) As String
            If Restrictions Is Nothing OrElse Restrictions.Length <= Index OrElse Restrictions(Index) Is Nothing Then Return Nothing
            Return CStr(Restrictions(Index))
        End Function

        Private Shared Function Matches(ByVal Wanted As String, ByVal Value As String) As Boolean
            Return Wanted Is Nothing OrElse String.Equals(Wanted, Value, StringComparison.OrdinalIgnoreCase)
        End Function

    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = Guid.NewGuid()
    End Class

    Public Class OleDbTransaction

        Friend ReadOnly Sqlite As SqliteTransaction

        Friend Sub New(ByVal Transaction As SqliteTransaction)
            Sqlite = Transaction
        End Sub

        Public Sub Commit()
            Sqlite.Commit()
        End Sub

        Public Sub Rollback()
            Sqlite.Rollback()
        End Sub

    End Class

End Namespace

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

        ''' <summary>SQLite's transactions are serializable, which covers the read-committed level asked for.</summary>
        Public Function BeginTransaction(Optional ByVal Level As IsolationLevel = IsolationLevel.Unspecified) As OleDbTransaction
            Return New OleDbTransaction(Sqlite.BeginTransaction())
        End Function

        ''' <summary>The Columns collection of the table named by Restrictions(2) (catalog, schema, table,
        ''' column), the one restriction the callers set: COLUMN_NAME, in column order.</summary>
        Public Function GetSchema(ByVal CollectionName As String, ByVal Restrictions As String()) As DataTable
            Return Names("PRAGMA table_info(" & JetSql.Quoted(Restrictions(2)) & ")", "COLUMN_NAME")
        End Function

        ''' <summary>The Tables rowset restricted to TABLE_TYPE "TABLE", as the callers ask: TABLE_NAME of
        ''' each table but SQLite's own.</summary>
        Public Function GetOleDbSchemaTable(ByVal Schema As Guid, ByVal Restrictions As Object()) As DataTable
            Return Names("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite!_%' ESCAPE '!' ORDER BY name", "TABLE_NAME")
        End Function

        ''' <summary>The "name" column of a query's rows, as a table of one column.</summary>
        Private Function Names(ByVal Query As String, ByVal ColumnName As String) As DataTable
            Dim Result As New DataTable
            Result.Columns.Add(ColumnName, GetType(String))
            Using Cmd As New SqliteCommand(Query, Sqlite), Rdr As SqliteDataReader = Cmd.ExecuteReader()
                While Rdr.Read()
                    Result.Rows.Add(CStr(Rdr("name")))
                End While
            End Using
            Return Result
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

        Public Sub Dispose()
            Sqlite.Dispose()
        End Sub

    End Class

End Namespace

' Stands in for the Jet/ACE OleDb provider (System.Data.OleDb) on SQLite: a command's Jet SQL is
' turned into SQLite's by JetSql and run on the connection's SQLite file; "?" parameters are bound
' in the order they were added, whatever their names.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Boolean]
        [Date]
    End Enum

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            Me.CommandText = CommandText
            Me.Connection = Connection
        End Sub

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection, ByVal Transaction As OleDbTransaction)
            Me.New(CommandText, Connection)
            Me.Transaction = Transaction
        End Sub

        ''' <summary>Runs every SQLite statement the Jet statement turns into; returns the rows the
        ''' last one changed.</summary>
        Public Function ExecuteNonQuery() As Integer
            Dim Changed As Integer = 0
            For Each Statement As String In JetSql.ToSqlite(CommandText)
                Using Cmd As SqliteCommand = ForSqlite(Statement)
                    Changed = Cmd.ExecuteNonQuery()
                End Using
            Next
            Return Changed
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ForSqlite(Single_Statement).ExecuteReader())
        End Function

        Public Function ExecuteScalar() As Object
            Using Cmd As SqliteCommand = ForSqlite(Single_Statement)
                Return Cmd.ExecuteScalar()
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function Single_Statement() As String
            Dim Statements As List(Of String) = JetSql.ToSqlite(CommandText)
            If Statements.Count <> 1 Then Throw New InvalidOperationException("A query must be one statement: " & CommandText)
            Return Statements(0)
        End Function

        Friend Function ForSqlite(ByVal Statement As String) As SqliteCommand
            Dim Cmd As New SqliteCommand(Statement, Connection.Sqlite)
            If Transaction IsNot Nothing Then Cmd.Transaction = Transaction.Sqlite
            For Each P As OleDbParameter In Parameters.Items
                Cmd.Parameters.Add(New SqliteParameter With {.Value = P.SqliteValue})
            Next
            Return Cmd
        End Function

    End Class

    Public Class OleDbParameter

        Public Property Value As Object
        Private ReadOnly Kind As OleDbType?

        Friend Sub New(ByVal Kind As OleDbType?, ByVal Value As Object)
            Me.Kind = Kind
            Me.Value = Value
        End Sub

        ''' <summary>The value as SQLite keeps it: a date as JetSql's date text (so that it compares
        ''' with #date# literals), a typed parameter converted to its type first.</summary>
        Friend ReadOnly Property SqliteValue As Object
            Get
                If Value Is Nothing OrElse IsDBNull(Value) Then Return DBNull.Value
                If Kind = OleDbType.Date OrElse TypeOf Value Is Date Then Return JetSql.DateText(CDate(Value))
                If Kind = OleDbType.Boolean Then Return CBool(Value)
                Return Value
            End Get
        End Property

    End Class

    Public Class OleDbParameterCollection

        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function Add(ByVal Name As String, ByVal Type As OleDbType) As OleDbParameter
            Dim P As New OleDbParameter(Type, Nothing)
            Items.Add(P)
            Return P
        End Function

        Public Function AddWithValue(ByVal Name As String, ByVal Value As Object) As OleDbParameter
            Dim P As New OleDbParameter(Nothing, Value)
            Items.Add(P)
            Return P
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub

    End Class

End Namespace

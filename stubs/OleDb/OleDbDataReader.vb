' Stands in for the Jet/ACE OleDb provider (System.Data.OleDb) on SQLite: the reader and the data
' adapter hand on to Mono.Data.Sqlite's, which give each value the type of its column (JetSql makes
' Jet's STRING, SINGLE, INTEGER, BIT and DATE columns into ones read back as String, Single,
' Integer, Boolean and Date).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader

        Private ReadOnly Sqlite As SqliteDataReader

        Friend Sub New(ByVal Reader As SqliteDataReader)
            Sqlite = Reader
        End Sub

        ''' <summary>The value of the named column in the current row; an unknown name throws.</summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                Return Sqlite.GetValue(Sqlite.GetOrdinal(Name))
            End Get
        End Property

        ''' <summary>The value of the column at the given position in the current row.</summary>
        Default Public ReadOnly Property Item(ByVal Ordinal As Integer) As Object
            Get
                Return Sqlite.GetValue(Ordinal)
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Sqlite.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return Sqlite.Read()
        End Function

        Public Sub Close()
            Sqlite.Close()
        End Sub

    End Class

    Public Class OleDbDataAdapter

        Private ReadOnly Sqlite As SqliteDataAdapter

        Public Sub New(ByVal SelectCommand As OleDbCommand)
            Dim Statements As List(Of String) = JetSql.ToSqlite(SelectCommand.CommandText)
            Sqlite = New SqliteDataAdapter(SelectCommand.ForSqlite(Statements(0)))
        End Sub

        Public Function FillSchema(ByVal DataSet As DataSet, ByVal Type As SchemaType, ByVal SrcTable As String) As DataTable()
            Return Sqlite.FillSchema(DataSet, Type, SrcTable)
        End Function

        Public Function Fill(ByVal DataSet As DataSet, ByVal SrcTable As String) As Integer
            Return Sqlite.Fill(DataSet, SrcTable)
        End Function

    End Class

End Namespace

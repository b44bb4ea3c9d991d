' Stands in for the Jet/ACE engine's JRO.JetEngine (Jet Replication Objects) on SQLite: compacting
' a database writes a compacted copy of its SQLite file with VACUUM INTO.
Imports Mono.Data.Sqlite

Namespace Global.JRO

    Public Class JetEngine

        ''' <summary>Writes the database of the first connection string, compacted, to the new file
        ''' named by the second; the new file must not be there yet.</summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal DestConnection As String)
            Dim Source As New System.Data.OleDb.OleDbConnection(SourceConnection)
            Dim Dest As New System.Data.OleDb.OleDbConnection(DestConnection)
            If IO.File.Exists(Dest.FileName) Then Throw New IO.IOException("Database '" & Dest.FileName & "' already exists.")
            Source.Open()
            Try
                Using Cmd As New SqliteCommand("VACUUM INTO '" & Dest.FileName.Replace("'", "''") & "'", Source.Sqlite)
                    Cmd.ExecuteNonQuery()
                End Using
            Finally
                Source.Close()
            End Try
        End Sub

    End Class

End Namespace

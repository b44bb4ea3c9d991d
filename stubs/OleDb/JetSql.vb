' Stands in for the Jet/ACE OleDb provider (System.Data.OleDb) on SQLite: turns the Jet SQL the
' program sends into SQLite's, and a Windows file name into this machine's. A small rewrite of the
' forms the program uses, not an SQL parser. SQLite itself takes [bracketed] names, True/False,
' "?" parameters and LIKE with % and _ as Jet does.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        ' Jet's column types that SQLite (through Mono.Data.Sqlite) would read back otherwise: text
        ' compares without case as in Jet, SINGLE reads back as Single, INTEGER as Integer,
        ' and a Yes/No (BIT) column is No where a row or an added column gives it no value.
        ' DATE, DATETIME, DOUBLE and CURRENCY are kept as they are.
        Private Shared ReadOnly Types As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"STRING", "TEXT COLLATE NOCASE"}, {"MEMO", "TEXT COLLATE NOCASE"},
            {"SINGLE", "REAL"}, {"INTEGER", "INT"}, {"BIT", "BIT DEFAULT 0"}}

        Private Const Options As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        ''' <summary>The SQLite statements for one Jet statement: none for ALTER DATABASE PASSWORD,
        ''' one each for the columns of an ALTER TABLE and the tables of a DROP TABLE.</summary>
        Public Shared Function ToSqlite(ByVal Jet As String) As List(Of String)
            Dim Sql As String = Literals(Jet)
            Dim M As Match = Regex.Match(Sql, "^\s*ALTER\s+DATABASE\s+PASSWORD\b", Options)
            ' The file keeps no password.
            If M.Success Then Return New List(Of String)

            M = Regex.Match(Sql, "^\s*CREATE\s+TABLE\s+([^\s(]+)\s*\((.*)\)\s*$", Options)
            If M.Success Then Return New List(Of String) From {"CREATE TABLE " & M.Groups(1).Value & "(" & String.Join(", ", Split_List(M.Groups(2).Value).Select(AddressOf Column)) & ")"}

            M = Regex.Match(Sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+(ADD|DROP)\s+(?:COLUMN\s+)?(.*)$", Options)
            If M.Success Then
                Dim Head As String = "ALTER TABLE " & M.Groups(1).Value & " " & M.Groups(2).Value.ToUpperInvariant & " COLUMN "
                Dim Adding As Boolean = M.Groups(2).Value.ToUpperInvariant = "ADD"
                Return Split_List(M.Groups(3).Value).Select(Function(C) Head & If(Adding, Column(C), C.Trim)).ToList
            End If

            M = Regex.Match(Sql, "^\s*DROP\s+TABLE\s+(.*)$", Options)
            If M.Success Then Return Split_List(M.Groups(1).Value).Select(Function(T) "DROP TABLE " & T.Trim).ToList

            M = Regex.Match(Sql, "^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s+(\d+)\s+(.*)$", Options)
            If M.Success Then Sql = M.Groups(1).Value & M.Groups(3).Value & " LIMIT " & M.Groups(2).Value
            Return New List(Of String) From {Sql}
        End Function

        ''' <summary>A date as it is kept in the SQLite file, for #date# literals and Date parameters alike.</summary>
        Public Shared Function DateText(ByVal Value As Date) As String
            Return Value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Rewrites, outside 'text' and [names]: #date# into 'yyyy-MM-dd HH:mm:ss', and an
        ''' @name (a parameter Jet binds by position) into "?".</summary>
        Private Shared Function Literals(ByVal Jet As String) As String
            Dim Out As New Text.StringBuilder
            Dim I As Integer = 0
            While I < Jet.Length
                Dim C As Char = Jet(I)
                Dim J As Integer
                If C = "'"c OrElse C = "["c Then
                    J = Jet.IndexOf(If(C = "'"c, "'"c, "]"c), I + 1)
                    If J < 0 Then J = Jet.Length - 1
                    Out.Append(Jet, I, J - I + 1)
                    I = J + 1
                ElseIf C = "#"c Then
                    J = Jet.IndexOf("#"c, I + 1)
                    Dim D As Date
                    ' Jet reads a date literal month first, as the invariant culture does.
                    If J > I AndAlso (Date.TryParse(Jet.Substring(I + 1, J - I - 1), CultureInfo.InvariantCulture, DateTimeStyles.None, D) OrElse
                                      Date.TryParse(Jet.Substring(I + 1, J - I - 1), CultureInfo.CurrentCulture, DateTimeStyles.None, D)) Then
                        Out.Append("'").Append(DateText(D)).Append("'")
                        I = J + 1
                    Else
                        Out.Append(C)
                        I += 1
                    End If
                ElseIf C = "@"c AndAlso I + 1 < Jet.Length AndAlso (Char.IsLetter(Jet(I + 1)) OrElse Jet(I + 1) = "_"c) Then
                    Out.Append("?"c)
                    I += 1
                    While I < Jet.Length AndAlso (Char.IsLetterOrDigit(Jet(I)) OrElse Jet(I) = "_"c)
                        I += 1
                    End While
                Else
                    Out.Append(C)
                    I += 1
                End If
            End While
            Return Out.ToString
        End Function

        ''' <summary>A column definition "Name TYPE[(n)] ..." with its Jet type made SQLite's.</summary>
        Private Shared Function Column(ByVal Definition As String) As String
            Dim M As Match = Regex.Match(Definition.Trim, "^(\[[^\]]*\]|\S+)\s+([A-Za-z]+)(\s*\(\s*\d+\s*\))?(.*)$", RegexOptions.Singleline)
            Dim SqliteType As String = Nothing
            If Not M.Success OrElse Not Types.TryGetValue(M.Groups(2).Value, SqliteType) Then Return Definition.Trim
            Return M.Groups(1).Value & " " & SqliteType & M.Groups(4).Value
        End Function

        ''' <summary>Splits a list at the commas that stand outside parentheses.</summary>
        Private Shared Function Split_List(ByVal List As String) As List(Of String)
            Dim Parts As New List(Of String)
            Dim Depth As Integer = 0
            Dim Start As Integer = 0
            For I As Integer = 0 To List.Length - 1
                Select Case List(I)
                    Case "("c : Depth += 1
                    Case ")"c : Depth -= 1
                    Case ","c
                        If Depth = 0 Then
                            Parts.Add(List.Substring(Start, I - Start))
                            Start = I + 1
                        End If
                End Select
            Next
            Parts.Add(List.Substring(Start))
            Return Parts
        End Function

        ''' <summary>A name for SQLite's PRAGMA statements.</summary>
        Public Shared Function Quoted(ByVal Name As String) As String
            Return """" & Name.Replace("""", """""") & """"
        End Function

        ''' <summary>This machine's name for a file the program names the Windows way: backslashes
        ''' become slashes, and each part of the path is matched to the folder's entries without
        ''' regard to case, as Windows does.</summary>
        Public Shared Function LocalPath(ByVal FileName As String) As String
            If IO.Path.DirectorySeparatorChar = "\"c Then Return FileName
            Dim Found As String = "/"
            For Each Part As String In IO.Path.GetFullPath(FileName.Replace("\"c, "/"c)).Split("/"c)
                If Part = "" Then Continue For
                Dim Match As String = IO.Path.Combine(Found, Part)
                If Not IO.File.Exists(Match) AndAlso Not IO.Directory.Exists(Match) AndAlso IO.Directory.Exists(Found) Then
                    For Each Entry As String In IO.Directory.GetFileSystemEntries(Found)
                        If String.Equals(IO.Path.GetFileName(Entry), Part, StringComparison.OrdinalIgnoreCase) Then
                            Match = IO.Path.Combine(Found, IO.Path.GetFileName(Entry))
                            Exit For
                        End If
                    Next
                End If
                Found = Match
            Next
            Return Found
        End Function

    End Class

End Namespace

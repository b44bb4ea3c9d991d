' Deletes a feed from an Access feedbank file and answers lookups against that file. Each routine
' builds its own Jet OLE DB connection string from DB_Provider and the given path, opens a
' connection, runs parameterised or fixed SQL, and closes the connection. The delete routine
' reuses one command and its four positional parameters for seven DELETE statements. The lookups
' return a row-exists boolean, the read-only flag from Feedbank_Properties, or a list of Fd
' objects built row by row from Feeds. Reader failures are rethrown as ApplicationException with a
' localised prefix, while delete failures are only shown in a message box.
Imports System.Data.OleDb

Partial Module mod_DatabaseFunctions


    ''' <summary>
    ''' Removes every row matching the four-part key from three Feeds tables, Feeds_DefaultJalnenex
    ''' and three CompositeFeeds tables. A failure in one statement is shown with MsgBox, and the
    ''' next statement still runs, so the other tables are still processed.
    ''' </summary>
    Public Sub Delete_Feed_From_Feedbank(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal FeedName As String, ByVal Source As String, _
ByVal SourceID As String, ByVal Mill_ID As String)

        'deletes the Feed 

        Dim FolderConn As String = DB_Provider & "Data Source=" & FeedLibPathName

        ' The password clause is appended only when a password is supplied, giving "...Data
        ' Source=<path>;Jet OLEDB:Database Password=<pwd>". Otherwise the initial value is rebuilt
        ' unchanged.
        If Not (Pwd = "") Then
            FolderConn = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            FolderConn = DB_Provider & "Data Source=" & FeedLibPathName
        End If

        Dim FBaseConnection As New OleDbConnection(FolderConn)

        Dim Command As New OleDb.OleDbCommand
        ' OLE DB placeholders are positional, so these four values must stay in the same order as
        ' the ? marks in every statement below: name, Source, SourceID, Mill_ID. A Nothing
        ' argument is bound as "", so it matches empty text rather than sending a null.
        Command.Parameters.AddWithValue("?", If(FeedName, ""))
        Command.Parameters.AddWithValue("?", If(Source, ""))
        Command.Parameters.AddWithValue("?", If(SourceID, ""))
        Command.Parameters.AddWithValue("?", If(Mill_ID, ""))


        ' Open is outside any Try, so a bad path or password propagates to the caller before
        ' anything is deleted.
        FBaseConnection.Open()

        Dim command_text As String = "DELETE FROM Feeds WHERE FeedName = ?" & _
                " AND Source = ? AND SourceID = ?" & _
                " AND Mill_ID = ?"
        With Command
            .Connection = FBaseConnection
            Try
                .CommandText = command_text

            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try


            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try
        End With

        ' Only CommandText changes between statements. The parameters bound above stay on the
        ' command and serve all seven deletes.
        command_text = "DELETE FROM Feeds_Chemical WHERE FeedName = ?" & _
                " AND Source = ? AND SourceID = ?" & _
                " AND Mill_ID = ?"
        With Command
            .Connection = FBaseConnection
            Try
                .CommandText = command_text
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try


            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try
        End With

        command_text = "DELETE FROM Feeds_Chemical_II WHERE FeedName = ?" & _
                " AND Source = ? AND SourceID = ?" & _
                " AND Mill_ID = ?"
        With Command
            .Connection = FBaseConnection
            Try
                .CommandText = command_text
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try


            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try
        End With

        command_text = "DELETE FROM Feeds_DefaultJalnenex WHERE FeedName = ?" & _
                " AND Source = ? AND SourceID = ?" & _
                " AND Mill_ID = ?"
        With Command
            .Connection = FBaseConnection
            Try
                .CommandText = command_text
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try


            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try
        End With

        ' The composite tables key on CompositeName, but the same FeedName value fills that first
        ' placeholder.
        command_text = "DELETE FROM CompositeFeeds WHERE CompositeName = ?" & _
                " AND Source = ? AND SourceID = ?" & _
                " AND Mill_ID = ?"
        With Command
            .Connection = FBaseConnection
            Try
                .CommandText = command_text
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try


            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try
        End With

        command_text = "DELETE FROM CompositeFeeds_Chemical WHERE CompositeName = ?" & _
               " AND Source = ? AND SourceID = ?" & _
               " AND Mill_ID = ?"
        With Command
            .Connection = FBaseConnection
            Try
                .CommandText = command_text
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try


            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try
        End With

        command_text = "DELETE FROM CompositeFeeds_Chemical_II WHERE CompositeName = ?" & _
                 " AND Source = ? AND SourceID = ?" & _
                 " AND Mill_ID = ?"
        With Command
            .Connection = FBaseConnection
            Try
                .CommandText = command_text
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try


            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try
        End With

        command_text = "DELETE FROM CompositeFeeds_DefaultJalnenex WHERE CompositeName = ?" & _
                " AND Source = ? AND SourceID = ?" & _
                " AND Mill_ID = ?"
        With Command
            .Connection = FBaseConnection
            Try
                .CommandText = command_text
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End Try
        End With

        ' The connection is released only after all seven statements have been attempted.
        FBaseConnection.Close()


    End Sub

    ''' <summary>
    ''' When CheckWholeID is False, a feed with the given name counts as present whatever its
    ''' Source, SourceID or Mill_ID. When it is True, all four fields must match.
    ''' </summary>
    Function Feed_Present_In_Feedbank(ByVal FeedLibPathName As String, _
            ByVal Pwd As String, ByVal Name As String, ByVal Source As String, _
            ByVal SourceID As String, ByVal Mill_ID As String, _
            Optional ByVal CheckWholeID As Boolean = False) As Boolean

        ' tests whether a Feed name is present in the passed feedbank
        ' (check name only, or the full id?) - checkWholeID controls whether
        ' Source and SourceID and MillID also taken into account

        Dim FolderConn As String
        If Not (Pwd = "") Then
            FolderConn = DB_Provider & "Data Source=" & FeedLibPathName & _
            ";Jet OLEDB:Database Password=" & Pwd
        Else
            FolderConn = DB_Provider & "Data Source=" & FeedLibPathName
        End If

        Dim FBaseConnection As New OleDbConnection(FolderConn)

        FBaseConnection.Open()

        Dim command_text As String

        If CheckWholeID Then
            ' check name, source, sourceID, millID
            command_text = "SELECT * FROM Feeds WHERE FeedName = ?" & _
                " AND Source = ? AND SourceID = ?" & _
                " AND Mill_ID = ?"
        Else
            ' check name only
            command_text = "SELECT * FROM Feeds WHERE FeedName = ?"
        End If


        Dim command As New OleDbCommand(command_text, FBaseConnection)
        command.Parameters.AddWithValue("?", If(Name, ""))
        ' Parameters are added only for the placeholders the chosen SQL contains. That is one for
        ' the name-only query and four for the whole-ID query, so the counts always agree.
        If CheckWholeID Then
            command.Parameters.AddWithValue("?", If(Source, ""))
            command.Parameters.AddWithValue("?", If(SourceID, ""))
            command.Parameters.AddWithValue("?", If(Mill_ID, ""))
        End If
        Dim datareader As OleDbDataReader

        Try
            datareader = command.ExecuteReader()

        Catch ex As Exception
            ' Wraps the provider error in a localised message. The connection is closed first.
            FBaseConnection.Close()
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") _
                & ":  " & ex.Message)
        End Try

        ' HasRows is True if at least one row matched. Duplicate rows give the same result as a
        ' single row.
        Feed_Present_In_Feedbank = datareader.HasRows
        datareader.Close()
        datareader = Nothing

        FBaseConnection.Close()

    End Function

    ''' <summary>
    ''' Gives the same answer as Feed_Present_In_Feedbank with CheckWholeID left False, matching on
    ''' FeedName alone.
    ''' </summary>
    Function FeedName_Present_In_Feedbank(ByVal FeedLibPathName As String, _
            ByVal Pwd As String, ByVal Name As String) As Boolean

        ' tests whether a Feedname name is present in the passed feedbank

        Dim FolderConn As String
        If Not (Pwd = "") Then
            FolderConn = DB_Provider & "Data Source=" & FeedLibPathName & _
            ";Jet OLEDB:Database Password=" & Pwd
        Else
            FolderConn = DB_Provider & "Data Source=" & FeedLibPathName
        End If

        Dim FBaseConnection As New OleDbConnection(FolderConn)

        FBaseConnection.Open()

        Dim command_text As String = "SELECT * FROM Feeds WHERE FeedName = ?"

        Dim command As New OleDbCommand(command_text, FBaseConnection)
        command.Parameters.AddWithValue("?", If(Name, ""))
        Dim datareader As OleDbDataReader

        Try
            datareader = command.ExecuteReader()

        Catch ex As Exception
            FBaseConnection.Close()
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") _
                & ":  " & ex.Message)
        End Try

        FeedName_Present_In_Feedbank = datareader.HasRows
        FBaseConnection.Close()

    End Function

    ''' <summary>
    ''' Unlike the lookups above, this ignores any per-call password and always opens the file with
    ''' the shared Feedbanks_PWD.
    ''' </summary>
    Function Is_Feedbank_ReadOnly(ByVal FB As String) As Boolean

        ' returns true if FeedBank is read-only, false if it is not
        ' note - as written, assumes present and correctly formatted

        Dim FBaseConnString As String

        FBaseConnString = DB_Provider & "Data Source=" & FB & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

        Dim FBaseConnection As New OleDbConnection(FBaseConnString)

        Dim command_text As String

        command_text = "SELECT Read_Only FROM Feedbank_Properties"

        Dim command As New OleDbCommand(command_text, FBaseConnection)


        FBaseConnection.Open()

        Dim datareader As OleDbDataReader

        Try
            datareader = command.ExecuteReader()

        Catch ex As Exception
            FBaseConnection.Close()
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") _
                & ":  " & ex.Message)
        End Try

        ' The result of Read is not checked. With no row, or with a DBNull or non-boolean
        ' Read_Only value, the field access or conversion below throws, and the Catch returns
        ' False.
        datareader.Read()

        Try
            Is_Feedbank_ReadOnly = datareader("Read_Only")

        Catch ex As Exception

            Is_Feedbank_ReadOnly = False

        End Try

        FBaseConnection.Close()
        FBaseConnection = Nothing

    End Function

    ''' <summary>
    ''' Opens the file with the shared Feedbanks_PWD and reads every row of Feeds, in no ORDER BY
    ''' order, into a new list.
    ''' </summary>
    Function Get_Feeds_List_From_Feedbank(ByVal FB_PathName As String) As List(Of Fd)

        Dim FBaseConnString As String

        FBaseConnString = DB_Provider & "Data Source=" & FB_PathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

        Dim FBaseConnection As New OleDbConnection(FBaseConnString)

        Dim command_text As String = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, LastUpdateDate, EditedBy, WorkingPrice, IndependentWorkingPrice, Unlockable, PWD, Notes, Lab, LabSampleID, LabSubmissionDate FROM Feeds"

        Dim command As New OleDbCommand(command_text, FBaseConnection)

        ' read Feed definitions 
        FBaseConnection.Open()

        Dim datareader As OleDbDataReader

        Try
            datareader = command.ExecuteReader()

        Catch ex As Exception
            FBaseConnection.Close()
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") _
                & ":  " & ex.Message)
        End Try


        ' create Feed List to return

        Dim Feeds As New List(Of Fd)

        Dim F As Fd

        ' The Finally closes the reader and connection even if a field conversion throws. In that
        ' case the exception reaches the caller and the partly built list is discarded.
        Try
        While datareader.Read

            ' The key fields, FeedType, LastUpdateDate, the two prices and Unlockable are assigned
            ' without a DBNull check. The text fields below fall back to "" when null.
            F = New Fd(datareader("FeedName"), datareader("Source"), _
                       datareader("SourceID"), datareader("Mill_ID"))
            F.FeedType = datareader("FeedType")
            F.LastUpdateDate = datareader("LastUpdateDate")
            If Not (IsDBNull(datareader("EditedBy"))) Then
                F.LastEditedBy = datareader("EditedBy")
            Else
                F.LastEditedBy = ""
            End If
            F.WorkingPrice = datareader("WorkingPrice")
            F.IWP = datareader("IndependentWorkingPrice")
            F.Unlockable = datareader("Unlockable")
            If Not IsDBNull(datareader("PWD")) Then
                F.PWD = datareader("PWD")
            Else
                F.PWD = ""
            End If
            If Not IsDBNull(datareader("Notes")) Then
                F.Notes = datareader("Notes")
            Else
                F.Notes = ""
            End If

            ' Each lab field has its own Try, so a failure reading or converting one of them sets
            ' only that field to its default and the row is still added.
            Try
                If Not IsDBNull(datareader("Lab")) Then
                    F.Lab = datareader("Lab")
                Else
                    F.Lab = ""
                End If
            Catch ex As Exception
                F.Lab = ""
            End Try

            Try
                If Not IsDBNull(datareader("LabSampleID")) Then
                    F.LabSampleID = datareader("LabSampleID")
                Else
                    F.LabSampleID = ""
                End If
            Catch ex As Exception
                F.LabSampleID = ""
            End Try

            Try
                If Not IsDBNull(datareader("LabSubmissionDate")) Then
                    ' The value goes through CStr before CDate, so a stored date or date-like text
                    ' is parsed as text using the current culture's date rules.
                    F.LabSubmissionDate = CDate(CStr(datareader("LabSubmissionDate")))
                Else
                    ' Null or unparsable submission dates are replaced by the fixed default date
                    ' literal. Callers can compare against that literal to detect "no date".
                    F.LabSubmissionDate = #1/1/1900#
                End If
            Catch ex As Exception
                F.LabSubmissionDate = #1/1/1900#
            End Try

            ' IsComposite is derived from FeedType rather than read from a column. For example,
            ' "Composite" gives True and any other type text gives False.
            If F.FeedType <> "Composite" Then
                F.IsComposite = False
            Else
                F.IsComposite = True
            End If

            Feeds.Add(F)
        End While
        Finally
            datareader.Close()
            FBaseConnection.Close()
        End Try

        ' An empty Feeds table yields an empty list, not Nothing.
        Return Feeds

    End Function

End Module

' Saves one animal's model results to an OLE DB database as a single transaction. Capture_Outputs
' starts a ReadCommitted transaction on the given connection and binds one shared command to it.
' It then passes that command through every writer, so all deletes and inserts fall inside the
' same transaction. Each writer first deletes rows that match the location, cattle name and
' capture timestamp, then inserts fresh rows built from an exported dictionary, so repeating a
' capture with the same timestamp replaces the rows rather than duplicating them. The connection
' must already be open, because BeginTransaction needs an open connection.
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Output_DB_Functions

#Region "Output Functions"

    
    Sub Capture_Outputs(ByVal C As clsCattle, ByVal CN As OleDb.OleDbConnection)

        Dim LocationName As String = C.Location
        Dim CattleName As String = C.Name
        ' The timestamp is taken once and handed to every writer, so all rows of one capture carry
        ' the same CaptureDate, and each delete matches the same value.
        Dim AsOf As DateTime = DateTime.Now

        Dim cmd As New OleDb.OleDbCommand
        ' The writers reuse this single command and overwrite its CommandText and Parameters on
        ' each call, so no two statements can run on it at once.
        Dim trans As OleDb.OleDbTransaction = CN.BeginTransaction(IsolationLevel.ReadCommitted)
        cmd.Connection = CN
        cmd.Transaction = trans
        Try

        '''Cattle
        '   inputs

        Capture_Output_Table_Row(cmd, "Cattle_Inputs", LocationName, CattleName, AsOf, C.Export_Inputs)

        Capture_Output_Ration(cmd, LocationName, CattleName, AsOf, C.Ration.Export)

        '   outputs

        Capture_Output_Table_Row(cmd, "Cattle_General_Outputs", LocationName, CattleName, AsOf, C.Export_General_Outputs)
        Capture_Output_Table_Row(cmd, "Cattle_Energy_Calcs", LocationName, CattleName, AsOf, C.Export_Energy_Calcs)
        Capture_Output_Table_Row(cmd, "Cattle_Protein_Maintenance", LocationName, CattleName, AsOf, C.Export_Protein_Maintenance)
        Capture_Output_Table_Row(cmd, "Cattle_Protein_Balance", LocationName, CattleName, AsOf, C.Export_Protein_Balance)
        Capture_Output_Table_Row(cmd, "Cattle_Energy_Maintenance", LocationName, CattleName, AsOf, C.Export_Energy_Maintenance)
        Capture_Output_Table_Row(cmd, "Cattle_Energy_Balance", LocationName, CattleName, AsOf, C.Export_Energy_Balance)
        Capture_Output_Table_Row(cmd, "Cattle_Reserves_Balance", LocationName, CattleName, AsOf, C.Export_Reserves_Balance)
        Capture_Output_Table_Row(cmd, "Cattle_Min_Reqs_and_Balance", LocationName, CattleName, AsOf, C.Export_Min_Reqs_and_Balance)
        Capture_Output_Table_Row(cmd, "Cattle_Pred_DMI", LocationName, CattleName, AsOf, C.Export_Pred_DMI)
        Capture_Output_Table_Row(cmd, "Cattle_Nutrient_Flows_and_Balances", LocationName, CattleName, AsOf, C.Export_Nutrient_Flows_and_Balances)
        Capture_Output_Table_Row(cmd, "Cattle_Amino_Acid_Reqs_and_Balances", LocationName, CattleName, AsOf, C.Export_Amino_Acid_Reqs_and_Balances)
        Capture_Output_Table_Row(cmd, "Cattle_Methane_Prediction", LocationName, CattleName, AsOf, C.Export_Methane_Predictions)

        Capture_Output_Table_Row(cmd, "Uterus", LocationName, CattleName, AsOf, C.Uterus.Export)
        Capture_Output_Table_Row(cmd, "MG", LocationName, CattleName, AsOf, C.MG.Export)
        Capture_Output_Table_Row(cmd, "Growth", LocationName, CattleName, AsOf, C.Growth.Export)
        Capture_Output_Table_Row(cmd, "Reserves", LocationName, CattleName, AsOf, C.Reserves.Export)

        Capture_Output_Table_Row(cmd, "GIT_1", LocationName, CattleName, AsOf, C.GIT.Export_1)
        Capture_Output_Table_Row(cmd, "GIT_2", LocationName, CattleName, AsOf, C.GIT.Export_2)
        Capture_Output_Table_Row(cmd, "Rumen", LocationName, CattleName, AsOf, C.GIT.Rumen.Export)
        Capture_Output_Table_Row(cmd, "LowerTract_1", LocationName, CattleName, AsOf, C.GIT.LowerTract.Export_1)
        Capture_Output_Table_Row(cmd, "LowerTract_2", LocationName, CattleName, AsOf, C.GIT.LowerTract.Export_2)
        Capture_Output_Table_Row(cmd, "Fecal", LocationName, CattleName, AsOf, C.GIT.Fecal.Export)

        ' Feed records go through Capture_Farm_Feed with the same command, so they commit or roll
        ' back together with the table rows above.
        Capture_Ration_Feeds(cmd, C.Ration, AsOf)

        ' ''commit all records as one
        ' Commit is the only point where the deletes and inserts for every table take effect
        ' together. If it or any write above throws, the rollback undoes all of them and the
        ' exception is passed on to the caller.
        trans.Commit()
        Catch
            trans.Rollback()
            ' A bare Throw rethrows the caught exception with its stack trace intact; from the
            ' writers this is usually an ApplicationException that carries only the provider's
            ' message.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Joining the value onto an empty string turns Nothing into empty text rather than DBNull.
    ''' OleDb parameters are positional, so "?" is only a placeholder, and callers must add
    ''' parameters in the same order as the ? marks in the SQL.
    ''' </summary>
    Private Sub Add_Text_Parameter(ByVal Cmd As OleDb.OleDbCommand, ByVal Value As Object)
        Cmd.Parameters.AddWithValue("?", CStr("" & Value))
    End Sub

    
    ''' <summary>
    ''' The table name and the dictionary keys are joined straight into the SQL, so every key must
    ''' be a column of that table. Values are written as invariant-culture literals, so the decimal
    ''' separator is always a dot, e.g. 1.5 and never 1,5.
    ''' </summary>
    Sub Capture_Output_Table_Row(ByVal Cmd As OleDb.OleDbCommand, ByVal TableName As String, ByVal LocationName As String, ByVal CattleName As String, ByVal CaptureDate As Date, ByVal Outputs As Dictionary(Of String, Single))

        Dim SQL As String

        ' The date is written as a #...# literal, while location and cattle name are sent as the
        ' two text parameters.
        SQL = "DELETE FROM " & TableName & " WHERE LocationName = ? AND CattleName = ? AND CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

        Cmd.CommandText = SQL
        Cmd.Parameters.Clear()
        Add_Text_Parameter(Cmd, LocationName)
        Add_Text_Parameter(Cmd, CattleName)
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try

        SQL = "INSERT INTO " & TableName & " (LocationName, CattleName, CaptureDate"

        ' Both loops walk the dictionary in the same enumeration order, which keeps the column
        ' list and the value list aligned.
        For i As Integer = 0 To Outputs.Count - 1
            Dim O As KeyValuePair(Of String, Single) = Outputs.ElementAt(i)
            SQL = SQL & ", " & O.Key
        Next

        SQL = SQL & ") VALUES (?, ?, #" & To_US_Date_Format(CaptureDate) & "#"


        For i = 0 To Outputs.Count - 1
            Dim O As KeyValuePair(Of String, Single) = Outputs.ElementAt(i)
            ' Infinity and NaN have no SQL literal, so they are stored as 0; for example, a ratio
            ' that divides by zero and yields NaN is saved as 0.
            If Single.IsInfinity(O.Value) Or Single.IsNaN(O.Value) Then
                SQL = SQL & ", 0"
            Else
                SQL = SQL & ", " & O.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
            End If
        Next

        SQL = SQL & ")"
        Cmd.CommandText = SQL
        Cmd.Parameters.Clear()
        Add_Text_Parameter(Cmd, LocationName)
        Add_Text_Parameter(Cmd, CattleName)

        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try
        ' The parameters are cleared so the next writer on the shared command starts empty.
        Cmd.Parameters.Clear()


    End Sub

    ''' <summary>
    ''' Unlike the Single overload, this one writes numeric values as literals and sends non-numeric
    ''' values as extra text parameters.
    ''' </summary>
    Sub Capture_Output_Table_Row(ByVal Cmd As OleDb.OleDbCommand, ByVal TableName As String, ByVal LocationName As String, ByVal CattleName As String, ByVal CaptureDate As Date, ByVal Outputs As Dictionary(Of String, Object))

        Dim SQL As String

        'delete existing record for that day (if any) 
        SQL = "DELETE FROM " & TableName & " WHERE LocationName = ? AND CattleName = ? AND CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

        Cmd.CommandText = SQL
        Cmd.Parameters.Clear()
        Add_Text_Parameter(Cmd, LocationName)
        Add_Text_Parameter(Cmd, CattleName)
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try


        'insert new record
        SQL = "INSERT INTO " & TableName & " (LocationName, CattleName, CaptureDate"

        For i As Integer = 0 To Outputs.Count - 1
            Dim O As KeyValuePair(Of String, Object) = Outputs.ElementAt(i)
            SQL = SQL & ", " & O.Key
        Next

        SQL = SQL & ") VALUES (?, ?, #" & To_US_Date_Format(CaptureDate) & "#"
        ' The two key parameters are added before the value loop because any ? appended for a text
        ' value comes after them in the SQL.
        Cmd.Parameters.Clear()
        Add_Text_Parameter(Cmd, LocationName)
        Add_Text_Parameter(Cmd, CattleName)

        For i = 0 To Outputs.Count - 1

            Dim O As KeyValuePair(Of String, Object) = Outputs.ElementAt(i)

            ' IsNumeric is also true for numeric strings, so a string "12" is converted and
            ' written as the literal 12. Non-Integer numbers pass through Single, so a Double such
            ' as 0.1234567891 is stored at single precision.
            If IsNumeric(O.Value) Then
                If TypeOf O.Value Is Integer Then
                    SQL = SQL & ", " & CInt(O.Value).ToString(System.Globalization.CultureInfo.InvariantCulture)
                Else
                    Dim V As Single = CSng(O.Value)
                    If Single.IsInfinity(V) Or Single.IsNaN(V) Then
                        SQL = SQL & ", 0"
                    Else
                        SQL = SQL & ", " & V.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    End If
                End If

            Else
                ' The placeholder and its parameter are added together, which keeps the parameter
                ' order matched to the column order.
                SQL &= ", ?"
                Add_Text_Parameter(Cmd, O.Value)
            End If


        Next

        SQL = SQL & ")"
        Cmd.CommandText = SQL

        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try
        Cmd.Parameters.Clear()


    End Sub
    ''' <summary>
    ''' Each dictionary entry becomes one row in Rations: the key is a feed id, and the value is
    ''' written as DMFed. The four variables passed to Get_Feed_ID_Factors then supply the row's
    ''' text values, so that call is what sets them for each feed.
    ''' </summary>
    Sub Capture_Output_Ration(ByVal Cmd As OleDb.OleDbCommand, ByVal LocationName As String, ByVal CattleName As String, ByVal CaptureDate As DateTime, ByVal RationInfo As Dictionary(Of String, Single))

        Dim SQL As String

        SQL = "DELETE FROM Rations WHERE LocationName = ? AND CattleName = ? AND CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

        Cmd.CommandText = SQL
        Cmd.Parameters.Clear()
        Add_Text_Parameter(Cmd, LocationName)
        Add_Text_Parameter(Cmd, CattleName)
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try

        'get feed info for feed ids

        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String

        ' With an empty ration only the delete runs, which still clears rows from an earlier
        ' capture at the same timestamp.
        If RationInfo.Count > 0 Then
            For f As Integer = 0 To RationInfo.Count - 1
                Dim RationItem As KeyValuePair(Of String, Single) = RationInfo.ElementAt(f)

                Get_Feed_ID_Factors(RationItem.Key, FeedName, Source, SourceID, Mill_ID)

                ' The six ? marks match, in order, the six parameters added below.
                SQL = "INSERT INTO Rations (LocationName, CattleName, CaptureDate, FeedName, Source, SourceID, Mill_ID, DMFed) VALUES (?, ?, #" & To_US_Date_Format(CaptureDate) & "#, ?, ?, ?, ?, " & RationItem.Value.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

                Cmd.CommandText = SQL
                Cmd.Parameters.Clear()
                Add_Text_Parameter(Cmd, LocationName)
                Add_Text_Parameter(Cmd, CattleName)
                Add_Text_Parameter(Cmd, FeedName)
                Add_Text_Parameter(Cmd, Source)
                Add_Text_Parameter(Cmd, SourceID)
                Add_Text_Parameter(Cmd, Mill_ID)
                Try
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

            Next
        End If
        Cmd.Parameters.Clear()

    End Sub

    ''' <summary>
    ''' A Nothing ration, a Nothing feed list or an empty feed list writes nothing and raises no
    ''' error.
    ''' </summary>
    Sub Capture_Ration_Feeds(ByVal Cmd As OleDb.OleDbCommand, ByVal Ration As clsRation, ByVal CaptureDate As DateTime)

        If Not IsNothing(Ration) Then

            If Not IsNothing(Ration.Feeds) Then
                If Ration.Feeds.Count > 0 Then
                    For F As Integer = 0 To Ration.Feeds.Count - 1
                        Capture_Farm_Feed(Cmd, Ration.Feeds(F), CaptureDate)
                    Next
                End If
            End If

        End If

    End Sub


#End Region


     
#Region "Universal Export Functions"



#End Region


End Module

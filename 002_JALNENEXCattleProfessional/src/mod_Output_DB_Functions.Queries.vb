Imports System.Data.OleDb

Partial Module mod_Output_DB_Functions

#Region "Set up functions for 'Outputs.mdb' database - Queries, Updates, and Commands"

    ' General database connection; declared as shared for all entering and modifying libraries.

    ' Returns estimate on whether animal is active. Checks latest capture date for match in various versioned cattle outputs tables.
    ' The number of differing inputs and outputs are computed here. A ByRef return value is also set that gives the latest
    ' input capture date.
    Public Function Is_Cattle_Active(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByRef Latest_Active_Date As DateTime)

        ' if cattle was deleted then return False or an empty search did not find any records then return nothing.
        If IsNothing(C) Then
            ' Latest_Active_Date is left unchanged on this path and after a failed name read. On
            ' every other path it is set, including when a mismatch is found.
            Is_Cattle_Active = False
            Exit Function
        End If

        ' Define location and animal name.
        Dim Location As String
        Dim CattleName As String
        ' A property read that throws is treated as inactive, in the same way as a missing animal.
        Try
            Location = C.Location
            CattleName = C.Name
        Catch ex As Exception
            Is_Cattle_Active = False
            Exit Function
        End Try

        ' Retrieve latest capture date for this animal.
        Latest_Active_Date = Get_Latest_Capture_Date("Cattle_Inputs", Location, CattleName)

        ' The lookup returns this date when it fails.
        If Latest_Active_Date = #7/7/1907# Then Is_Cattle_Active = False : Exit Function

        ' Get_Latest_Capture_Date returns 7/7/1907 only when its query throws. An animal with no
        ' rows gets 1 January 1900 instead, which passes that check, and each lookup below then
        ' returns an empty dictionary. The comparisons run in this order and stop at the first
        ' mismatch, so later tables are not read. These lookups are not inside a Try, so a
        ' database error in any of them propagates to the caller.
        If Not Is_Export_Match(Get_Outputs__Object("Cattle_Inputs", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Inputs) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs_Ration(Location, CattleName, Latest_Active_Date, Outputs_CN), C.Ration.Export) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_General_Outputs", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_General_Outputs()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Energy_Calcs", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Energy_Calcs()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Protein_Maintenance", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Protein_Maintenance()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Protein_Balance", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Protein_Balance()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Energy_Maintenance", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Energy_Maintenance()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Energy_Balance", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Energy_Balance()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Reserves_Balance", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Reserves_Balance()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Min_Reqs_and_Balance", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Min_Reqs_and_Balance()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Pred_DMI", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Pred_DMI()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Nutrient_Flows_and_Balances", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Nutrient_Flows_and_Balances()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Amino_Acid_Reqs_and_Balances", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Amino_Acid_Reqs_and_Balances()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Cattle_Methane_Prediction", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Export_Methane_Predictions()) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Uterus", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Uterus.Export) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("MG", Location, CattleName, Latest_Active_Date, Outputs_CN), C.MG.Export) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Growth", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Growth.Export) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Reserves", Location, CattleName, Latest_Active_Date, Outputs_CN), C.Reserves.Export) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("GIT_1", Location, CattleName, Latest_Active_Date, Outputs_CN), C.GIT.Export_1) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("GIT_2", Location, CattleName, Latest_Active_Date, Outputs_CN), C.GIT.Export_2) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Rumen", Location, CattleName, Latest_Active_Date, Outputs_CN), C.GIT.Rumen.Export) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("LowerTract_1", Location, CattleName, Latest_Active_Date, Outputs_CN), C.GIT.LowerTract.Export_1) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("LowerTract_2", Location, CattleName, Latest_Active_Date, Outputs_CN), C.GIT.LowerTract.Export_2) Then
            Is_Cattle_Active = False

            Exit Function

        ElseIf Not Is_Export_Match(Get_Outputs__Single("Fecal", Location, CattleName, Latest_Active_Date, Outputs_CN), C.GIT.Fecal.Export) Then
            Is_Cattle_Active = False

            Exit Function

        Else
            ' This is reached only when the inputs, the ration and every output table match the
            ' animal's current exports. The function has no declared return type, so this Boolean
            ' is returned as Object.
            Is_Cattle_Active = True

        End If

    End Function

    ' Returns list of table's column names.
    Private Function Get_Table_Column_Names(ByVal TableName As String, ByVal CN As OleDbConnection) As List(Of String)

        ' Define restrictions and retrieve table-specific metadata through OLE schema, save to data table.
        Dim Restrictions(3) As String
        ' The OLE DB Columns schema takes four restrictions: catalog, schema, table and column.
        ' Index 2 filters by table, and the others stay Nothing so they do not restrict.
        Restrictions(2) = TableName
        Dim SchemaTable As DataTable = CN.GetSchema("Columns", Restrictions)

        ' Build and return list of column names.
        Dim Column_Names As New List(Of String)

        ' Names are listed in the order the schema returns them. An unknown table gives no rows,
        ' and callers then return an empty dictionary.
        For Each row As DataRow In SchemaTable.Rows
            Column_Names.Add(CType(row.Item("Column_Name"), String))
        Next

        Return Column_Names

    End Function

    ' Returns latest capture date values from tables where data are stored in a row.
    Private Function Get_Latest_Capture_Date(ByVal TableName As String, ByVal LocationName As String, ByVal CattleName As String) As DateTime

        ' Define command and query.
        Dim CMD As New OleDbCommand

        ' Define data reader for enumeration of queries.
        Dim RDR As OleDbDataReader

        ' Initialize search as DateTime.
        Dim Filter As DateTime = New Date(1900, 1, 1)

        ' Set connection, query, and sort.
        CMD.Connection = Outputs_CN
        ' TableName is joined into the SQL text, so it must be a plain table name; only the
        ' location and animal name are parameters. OleDb binds ? placeholders by position, not by
        ' parameter name, so the AddWithValue calls must stay in placeholder order.
        CMD.CommandText = "SELECT TOP 1 CaptureDate FROM " & TableName & " WHERE LocationName = ? AND CattleName = ? ORDER BY CaptureDate DESC"
        ' A missing name is sent as an empty string rather than as a null parameter value.
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))

        Try
            ' Get data reader and read query.
            RDR = CMD.ExecuteReader
            If RDR.HasRows Then
                RDR.Read()
                ' A null CaptureDate cannot be assigned to a DateTime. The exception is caught
                ' below and gives the failure date.
                Filter = RDR.Item("CaptureDate")
            End If
            RDR.Close()
            Return Filter

        Catch ex As Exception
            Return #7/7/1907#

        End Try

    End Function

    ' Returns dictionary of input and outputs metrics; data are stored in a row. Uses data reader and cycles through table's columns to build field values.
    Public Function Get_Outputs__Object(ByVal TableName As String, ByVal LocationName As String, ByVal CattleName As String, ByVal CaptureDate As Date, ByVal CN As OleDbConnection) As Dictionary(Of String, Object)

        ' Build and initialize class level dictionary of field values.
        Dim Outputs As New Dictionary(Of String, Object)

        ' Define command and query.
        Dim CMD As New OleDbCommand

        ' Define data reader for enumeration of queries.
        Dim RDR As OleDbDataReader

        ' Define the query as string, table column name (field) as string, and field value as object, for flexibility in data types.
        Dim Query As String
        Dim Field_Name As String
        Dim Field_Value As Object

        ' Initialize the column names list and set connection.
        Dim Column_Names As List(Of String) = Get_Table_Column_Names(TableName, CN)
        CMD.Connection = CN

        ' Build query string. Search uses location, animal, and capture date.
        Query = "SELECT * FROM " & TableName & " WHERE LocationName = ? AND CattleName = ? AND CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
        ' The capture date is written as an Access #...# literal, which Access reads month first.
        ' It must equal the stored value exactly for a row to be returned.
        CMD.CommandText = Query
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))

        ' Get data reader and read query.
        RDR = CMD.ExecuteReader
        ' With no matching row the dictionary is returned empty. If more than one row matches, Add
        ' meets a key that is already present and throws.
        Try
        While RDR.Read()

            ' Enum values for each column in each row and assign to object variables. Assign value to output.
            If Column_Names.Count > 0 Then
                For Col As Integer = 0 To Column_Names.Count - 1
                    Field_Name = Column_Names.Item(Col)
                    ' Key columns are skipped so the dictionary holds only the values compared
                    ' against the animal's exports, which keeps the counts comparable.
                    If Field_Name = "LocationName" OrElse Field_Name = "CattleName" OrElse Field_Name = "CaptureDate" Then Continue For
                    Try
                        ' A column that the schema lists but the reader lacks is left out of the
                        ' dictionary instead of stopping the read.
                        Field_Value = RDR(Field_Name)
                    Catch ex As Exception
                        Field_Value = Nothing
                    End Try

                    If Not IsNothing(Field_Value) Then

                        If IsNumeric(Field_Value) Then

                            ' Every numeric value becomes Single, including numeric strings.
                            Outputs.Add(Field_Name, CType(Field_Value, Single))

                        ElseIf IsDate(Field_Value) Then

                            Outputs.Add(Field_Name, CType(Field_Value, Date))

                        Else

                            ' A null field is DBNull, not Nothing. It fails IsNumeric and IsDate,
                            ' reaches this conversion and is stored as an empty string.
                            Outputs.Add(Field_Name, Convert.ToString(Field_Value))

                        End If

                    End If

                Next
            End If
        End While
        Finally
        ' Close data reader before returning.
        RDR.Close()
        End Try


        Return Outputs

    End Function

    ' Returns dictionary of input and outputs metrics; data are stored in a row. Uses data reader and cycles through table's columns to build field values.
    Public Function Get_Outputs__Single(ByVal TableName As String, ByVal LocationName As String, ByVal CattleName As String, ByVal CaptureDate As Date, ByVal CN As OleDbConnection) As Dictionary(Of String, Single)

        ' Build and initialize class level dictionary of field values.
        Dim Outputs As New Dictionary(Of String, Single)

        ' Define command and query.
        Dim CMD As New OleDbCommand

        ' Define data reader for enumeration of queries.
        Dim RDR As OleDbDataReader

        ' Define the query as string, table column name (field) as string, and field value as object, for flexibility in data types.
        Dim Query As String
        Dim Field_Name As String
        Dim Field_Value As Object

        ' Initialize the column names list and set connection.
        Dim Column_Names As List(Of String) = Get_Table_Column_Names(TableName, CN)
        CMD.Connection = CN

        ' Build query string. Search uses location, animal, and capture date.
        Query = "SELECT * FROM " & TableName & " WHERE LocationName = ? AND CattleName = ? AND CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
        CMD.CommandText = Query
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))

        ' Get data reader and read query.
        RDR = CMD.ExecuteReader
        Try
        While RDR.Read()

            ' Enum values for each column in each row and assign to object variables. Assign value to output.
            If Column_Names.Count > 0 Then
                For Col As Integer = 0 To Column_Names.Count - 1
                    Field_Name = Column_Names.Item(Col)
                    If Field_Name = "LocationName" OrElse Field_Name = "CattleName" OrElse Field_Name = "CaptureDate" Then Continue For

                    Try
                        Field_Value = RDR(Field_Name)
                    Catch ex As Exception
                        Field_Value = Nothing
                    End Try

                    If Not IsNothing(Field_Value) AndAlso Not IsDBNull(Field_Value) Then
                        ' A null field arrives as DBNull, which cannot be converted to Single,
                        ' so it is left out of the dictionary.
                        Outputs.Add(Field_Name, CType(Field_Value, Single))
                    End If

                Next
            End If
        End While
        Finally
        ' Close data reader before returning.
        RDR.Close()
        End Try

        Return Outputs

    End Function

    ' Returns dictionary of ration feed objects; data are stored in a row within sub rows.
    Public Function Get_Outputs_Ration(ByVal LocationName As String, ByVal CattleName As String, ByVal CaptureDate As Date, ByVal CN As OleDbConnection) As Dictionary(Of String, Single)

        ' Build and initialize class level dictionary of field values.
        Dim Outputs As New Dictionary(Of String, Single)

        ' Define command and query.
        Dim CMD As New OleDbCommand

        ' Define data reader for enumeration of queries.
        Dim RDR As OleDbDataReader

        Dim Query As String

        ' Build col values during screening to add to outputs dictionary.
        Dim Feed_Name As String
        Dim Feed_Source As String
        Dim Feed_Source_ID As String
        Dim Mill_ID As String
        Dim Feed_ID As String
        Dim Feed_DMI As Single

        ' Set connection.
        CMD.Connection = CN

        ' Build query string. Search uses location, animal, and capture date.
        Query = "SELECT * FROM Rations WHERE LocationName = ? AND CattleName = ? AND CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
        CMD.CommandText = Query
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))

        ' Get data reader and read query.
        RDR = CMD.ExecuteReader
        Try
        While RDR.Read()

            ' Enum values for each column in each row and assign to object variables. Assign value to output.
            Feed_Name = Convert.ToString(RDR.Item("FeedName"))
            Feed_Source = Convert.ToString(RDR.Item("Source"))
            Feed_Source_ID = Convert.ToString(RDR.Item("SourceID"))
            Mill_ID = Convert.ToString(RDR.Item("Mill_ID"))
            If IsDBNull(RDR.Item("DMFed")) Then Continue While
            Feed_DMI = RDR.Item("DMFed")
            ' Feeds are keyed by the ID built from name, source, source ID and mill ID, so two
            ' ration rows that give the same ID throw on Add. A null text column is read as an
            ' empty string, and a row with a null DMFed is skipped.
            Feed_ID = GetFeedID(Feed_Name, Feed_Source, Feed_Source_ID, Mill_ID)
            Outputs.Add(Feed_ID, Feed_DMI)

        End While
        Finally
        ' Close data reader before returning.
        RDR.Close()
        End Try

        Return Outputs

    End Function

    ' Compares two Object-type dictionaries. Returns true if they are equal. Checks for numeric equality within a small tolerance for numeric values.
    Public Function Is_Export_Match(ByVal DB As Dictionary(Of String, Object), ByVal OB As Dictionary(Of String, Object)) As Boolean

        ' Screen to quickly return false if one was populated and the other not.
        If DB.Count <> OB.Count Then Return False

        ' Screen dictionaries and return false if their values do not match.
        For Each Item In DB
            ' Equal counts, plus every DB key being found in OB, means both dictionaries hold the
            ' same keys. A key missing from OB throws here and returns False.
            Try

                ' The type test uses only the database value. The animal's value is converted to
                ' match it, and a failed conversion returns False.
                If IsNumeric(Item.Value) = True Then

                    ' Numeric match
                    If Equal_Enough(CType(Item.Value, Single), CType(OB(Item.Key), Single)) = False Then Return (False)

                ElseIf IsDate(Item.Value) = True Then

                    ' Date match
                    If DateTime.Compare(CType(Item.Value, Date), CType(OB(Item.Key), Date)) <> 0 Then Return (False)

                Else

                    ' String match
                    If CType(Item.Value, String) <> CType(OB(Item.Key), String) Then Return (False)
                End If

            Catch ex As Exception

                Return False

            End Try

        Next

        Return True

    End Function

    ' Compares two Single-type dictionaries. Returns true if they are equal.
    Public Function Is_Export_Match(ByVal DB As Dictionary(Of String, Single), ByVal OB As Dictionary(Of String, Single)) As Boolean

        ' Screen to quickly return false if one was populated and the other not.
        If DB.Count <> OB.Count Then Return False

        ' Screen dictionaries and return false if their values do not match.
        For Each Item In DB
            ' A key missing from OB throws inside this Try and is treated as a mismatch.
            Try

                ' Numeric match
                If Equal_Enough(CType(Item.Value, Single), CType(OB(Item.Key), Single)) = False Then Return (False)

            Catch ex As Exception

                Return False

            End Try

        Next

        Return True

    End Function

    ' Returns if two numbers are equal within a predefined percentage tolerance.
    Public Function Equal_Enough(ByVal n1 As Single, ByVal n2 As Single) As Boolean

        ' Exact equality must be tested first. For 0 and 0 the percentage below is 0/0, which is
        ' NaN and fails the tolerance test, and equal infinities would give NaN in the same way.
        If n1 = n2 Then Return True

        ' Screen for NaN values.
        If Single.IsNaN(n1) Then
            ' A NaN matches a zero on the other side and differs from anything else. Two NaNs
            ' never match, because NaN = NaN is false above and NaN is not 0.
            If n2 = 0 Then
                Return True
            Else
                Return False
            End If
        End If
        If Single.IsNaN(n2) Then
            If n1 = 0 Then
                Return True
            Else
                Return False
            End If
        End If

        ' Define tolerance in percent.
        Dim Perc_Tol As Single = 0.01

        ' Calc difference as percentage of average and compare.
        If Math.Abs(CType((n1 - n2) / ((n1 + n2) / 2) * 100, Single)) <= Perc_Tol Then
            ' The difference is taken as a percentage of the mean of the two values, with a 0.01
            ' percent limit. For example, 100 and 100.005 differ by about 0.005 percent and match,
            ' while 100 and 100.02 differ by about 0.02 percent and do not. A zero against any
            ' non-zero value gives 200 percent and never matches. Values of opposite sign with a
            ' zero mean give an infinite ratio and fail.
            Return True
        Else
            Return False
        End If

    End Function

    ' Returns true if an input record exists
    Public Function Outputs_DB_Has_Rows() As Boolean

        ' Define command and query.
        Dim CMD As New OleDbCommand

        ' Define data reader for enumeration of queries.
        Dim RDR As OleDbDataReader

        Try

            ' Set connection and query location and name.
            CMD.Connection = Outputs_CN
            ' Any failure, such as a missing table or a closed connection, reads as no rows.
            CMD.CommandText = "SELECT * FROM Cattle_Inputs"

            ' Get data reader.
            RDR = CMD.ExecuteReader
            Dim Has_Rows As Boolean = RDR.HasRows
            RDR.Close()

            Return Has_Rows

        Catch ex As Exception

            ' Return false on failure.
            Return False

        End Try

    End Function

    ' Returns list of input capture dates from output database. Useful when updating database so not to insert multiple rows of outputs corresponding to identical
    ' inputs.
    Public Function Outputs_DB_Get_Capture_Dates(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal CN As OleDbConnection) As List(Of DateTime)

        ' Define command and query.
        Dim CMD As New OleDbCommand

        ' Define data reader for enumeration of queries.
        Dim RDR As OleDbDataReader

        ' Define database location string and animal name.
        Dim Location As String
        Dim CattleName As String

        ' Define list of capture dates and initialize as empty list.
        Dim Capture_Dates As New List(Of DateTime)

        ' If cattle was deleted then return nothing or an empty search did not find any records then return nothing.
        If IsNothing(C) Then
            ' This returns Nothing rather than an empty list when there is no animal or its name
            ' cannot be read. An animal without records gives an empty list.
            Return Nothing
        End If

        ' Define location and animal name.
        Try
            Location = C.Location
            CattleName = C.Name
        Catch ex As Exception
            Return Nothing
        End Try

        ' Set connection and query location and name.
        CMD.Connection = CN
        ' Dates come back newest first, so the first entry is the date Get_Latest_Capture_Date
        ' finds for this animal. Database errors here are not caught.
        CMD.CommandText = "SELECT CaptureDate FROM Cattle_Inputs WHERE LocationName = ? AND CattleName = ? ORDER BY CaptureDate DESC"
        CMD.Parameters.AddWithValue("@LocationName", If(Location, String.Empty))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))

        ' Get data reader.
        RDR = CMD.ExecuteReader

        ' Read query.
        While RDR.Read()

            ' A null CaptureDate cannot be added to a list of DateTime, so it throws.
            Capture_Dates.Add(RDR("CaptureDate"))

        End While

        RDR.Close()

        ' Return list of capture dates.
        Return Capture_Dates

    End Function


#End Region

End Module

Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Module mod_DatabaseFunctions

    ''' <summary>
    ''' Checks the structure version of an open feedbank. Returns "CORRUPTED" when it can't be read,
    ''' "Needs AA Conversion" for a version 8 (or older) feedbank whose amino acid values have not
    ''' been converted, "NEWER VERSION" for a feedbank made by a newer program, and "OK" otherwise.
    ''' An older feedbank is first brought up to the current structure: the tables and columns a
    ''' new feedbank has and it lacks are added, and its version is set to the current one.
    ''' </summary>
    Public Function Confirm_And_Update_Feedbank_File_Structure(ByVal CN As OleDbConnection) As String
        Dim Version As Integer
        Try
            Version = CInt(New OleDbCommand("SELECT Feedbank_Version FROM Feedbank_Properties", CN).ExecuteScalar)
        Catch ex As Exception
            Return "CORRUPTED"
        End Try
        If Version <= 8 Then Return "Needs AA Conversion"
        If Version > CurrentFeedbankFileVersion Then Return "NEWER VERSION"
        If Version < CurrentFeedbankFileVersion Then
            Dim RefPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "JALNENEX_Reference.jalnenex_feedbank")
            If IO.File.Exists(RefPath) Then IO.File.Delete(RefPath)
            Dim Cat As New ADOX.Catalog
            Cat.Create(DB_Provider & "Data Source=" & RefPath & "; Jet OLEDB:Engine Type=5; Jet OLEDB:Database Password=" & Feedbanks_PWD)
            If System.Runtime.InteropServices.Marshal.IsComObject(Cat) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Cat)
            Cat = Nothing
            Create_Feedbank_Tables(RefPath)
            Add_Missing_Tables_And_Columns(CN, RefPath, Feedbanks_PWD)
            Dim CMD As New OleDbCommand("UPDATE Feedbank_Properties SET Feedbank_Version = ?", CN)
            CMD.Parameters.AddWithValue("@Feedbank_Version", CurrentFeedbankFileVersion)
            CMD.ExecuteNonQuery()
        End If
        Return "OK"
    End Function

    ''' <summary>
    ''' Adds to the database on CN every table, and every column of a shared table, that the
    ''' reference database (a new file at RefPath, deleted afterwards) has and CN lacks. Rows are
    ''' left as they are.
    ''' </summary>
    Friend Sub Add_Missing_Tables_And_Columns(ByVal CN As OleDbConnection, ByVal RefPath As String, ByVal Pwd As String)
        Dim Reference_CN As New OleDbConnection(DB_Provider & "Data Source=" & RefPath & ";Jet OLEDB:Database Password=" & Pwd)
        Reference_CN.Open()
        Try
            Dim Criteria(3) As Object
            Criteria(3) = "TABLE"
            Dim Have As New List(Of String)
            For Each Row As DataRow In CN.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Criteria).Rows
                Have.Add(Row.Item("Table_Name").ToString.ToUpperInvariant)
            Next
            For Each Row As DataRow In Reference_CN.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Criteria).Rows
                Dim T As String = Row.Item("Table_Name").ToString
                Dim RefCols As List(Of String()) = Table_Columns(Reference_CN, T)
                If Not Have.Contains(T.ToUpperInvariant) Then
                    Dim Defs As New List(Of String)
                    For Each C As String() In RefCols
                        Defs.Add(C(0) & " " & C(1))
                    Next
                    Call New OleDbCommand("CREATE TABLE " & T & "(" & String.Join(", ", Defs) & ")", CN).ExecuteNonQuery()
                Else
                    Dim CurCols As New List(Of String)
                    For Each C As String() In Table_Columns(CN, T)
                        CurCols.Add(C(0).ToUpperInvariant)
                    Next
                    For Each C As String() In RefCols
                        If Not CurCols.Contains(C(0).ToUpperInvariant) Then
                            Call New OleDbCommand("ALTER TABLE " & T & " ADD COLUMN " & C(0) & " " & C(1), CN).ExecuteNonQuery()
                            ' The rows already there get the column's empty value, which the readers
                            ' take as they take it from a new row (a Null would not convert).
                            Dim Fill As New OleDbCommand("UPDATE " & T & " SET " & C(0) & " = ?", CN)
                            Select Case C(1)
                                Case "STRING" : Fill.Parameters.AddWithValue("@" & C(0), "")
                                Case "DATE" : Fill.Parameters.AddWithValue("@" & C(0), #1/1/1900#)
                                Case "BIT" : Fill.Parameters.AddWithValue("@" & C(0), False)
                                Case Else : Fill.Parameters.AddWithValue("@" & C(0), 0)
                            End Select
                            Fill.ExecuteNonQuery()
                        End If
                    Next
                End If
            Next
        Finally
            Reference_CN.Close()
            Try : IO.File.Delete(RefPath) : Catch ex As Exception : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Name and Jet SQL type of each column of a table, in table order.
    ''' </summary>
    Friend Function Table_Columns(ByVal CN As OleDbConnection, ByVal TableName As String) As List(Of String())
        Dim Cols As New List(Of String())
        Dim DS As New DataSet
        Dim DA As New OleDbDataAdapter(New OleDbCommand("SELECT * FROM [" & TableName & "]", CN))
        DA.FillSchema(DS, SchemaType.Source, TableName)
        For Each Col As DataColumn In DS.Tables(TableName).Columns
            Dim JetType As String
            Select Case Type.GetTypeCode(Col.DataType)
                Case TypeCode.Single : JetType = "SINGLE"
                Case TypeCode.Double, TypeCode.Decimal : JetType = "DOUBLE"
                Case TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Byte : JetType = "INTEGER"
                Case TypeCode.Boolean : JetType = "BIT"
                Case TypeCode.DateTime : JetType = "DATE"
                Case Else : JetType = "STRING"
            End Select
            Cols.Add(New String() {Col.ColumnName, JetType})
        Next
        Return Cols
    End Function

End Module

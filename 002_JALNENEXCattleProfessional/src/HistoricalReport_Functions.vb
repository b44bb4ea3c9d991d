Imports System.Collections.ObjectModel
Imports System.Data.OleDb
Imports System.IO.Path
Imports System.Runtime.CompilerServices
Imports FarPoint.Win.Spread.CustomFunction
Imports System.Data.SqlClient
Imports System.Data.Sql


Module HistoricalReport_Functions

    Public Function Save_Historical_Report(ByVal CR As clsCustomReport) As String

        If IsNothing(CR) Then Return "EMPTY"
        If Check_FileName_Validity(CR.Name) <> "OK" Then Return "INVALID NAME"

        If Captured_Data_Folder_Path = "" Then Captured_Data_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Historical Reports"

        Dim outfile_path As String = Captured_Data_Folder_Path & "\" & CR.Name & ".jalnenex_hr"

        Dim fs As New System.IO.FileStream(outfile_path, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        formatter.Serialize(fs, CR)

        fs.Close()

        Return "OK"

    End Function    ' This routine will save the specified custom report on disk.
    Public Sub Copy_Historical_Report(ByVal org_CR_Name As String, ByVal new_CR_Name As String)

        Dim CR As clsCustomReport = Get_Historical_Report(org_CR_Name)
        CR.Name = new_CR_Name
        Save_Historical_Report(CR)

    End Sub         ' Create a copy of the specified historical report to another name.
    Public Sub Delete_Historical_Report(ByVal CR_Name As String)

        Dim outfile_path As String = Captured_Data_Folder_Path & "\" & CR_Name & ".jalnenex_hr"
        My.Computer.FileSystem.DeleteFile(outfile_path, FileIO.UIOption.OnlyErrorDialogs, _
                                          FileIO.RecycleOption.SendToRecycleBin)

    End Sub     ' Delete the specified historical report from disk.
    Public Function Get_Historical_Report(ByVal CR_Name As String) As clsCustomReport

        If Captured_Data_Folder_Path = "" Then Captured_Data_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Historical Reports"
        Dim outfile_path As String = Captured_Data_Folder_Path & "\" & CR_Name & ".jalnenex_hr"

        If IO.File.Exists(outfile_path) = True Then
            Dim Cust_Report As clsCustomReport
            Dim fs As IO.FileStream = Nothing

            Try
                fs = IO.File.OpenRead(outfile_path)
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                formatter.Binder = New ProgramFileTypeBinder()
                Cust_Report = New clsCustomReport(CType(formatter.Deserialize(fs), clsCustomReport))
                fs.Close()
                Return Cust_Report
            Catch ex As Exception
                If fs IsNot Nothing Then fs.Close()
                Return Nothing
            End Try
        Else

            Return Nothing

        End If

    End Function        ' This routine will read a historical report’s information (Custom Report) and return the result in a CustomReport type object.
    Public Function Get_Historical_Report(ByVal CR_Path As String, ByVal CR_Name As String) As clsCustomReport

        Dim outfile_path As String = CR_Path & "\" & CR_Name

        If IO.File.Exists(outfile_path) = True Then

            Dim Cust_Report As clsCustomReport
            Dim fs As IO.FileStream = Nothing

            Try
                fs = IO.File.OpenRead(outfile_path)
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                formatter.Binder = New ProgramFileTypeBinder()
                Cust_Report = New clsCustomReport(CType(formatter.Deserialize(fs), clsCustomReport))
                fs.Close()
                Return Cust_Report
            Catch ex As Exception
                If fs IsNot Nothing Then fs.Close()
                Return Nothing
            End Try
        Else

            Return Nothing

        End If

    End Function                    ' This routine will read a historical report’s information (Custom Report) and return the result in a CustomReport type object.
    Public Function Get_Historical_Reports() As List(Of String)

        Dim Report_names As New List(Of String)
        Dim CR_Name As String

        Dim reports_info As ReadOnlyCollection(Of String) = _
            My.Computer.FileSystem.GetFiles(Captured_Data_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, _
                                                                                                            "*.jalnenex_hr")
        For Each path As String In reports_info
            CR_Name = GetFileName(path)
            CR_Name = CR_Name.Replace(".jalnenex_hr", "")
            Report_names.Add(CR_Name)
        Next

        Return Report_names

    End Function          ' This routine will return a list of historical report names.
    Public Function Create_Historical_Report_DataSet(ByVal Outputs_CN As OleDbConnection, ByVal CD_From As Date, _
                                ByVal CD_To As Date, ByVal Report_Type As Integer, ByVal Groups As List(Of Cattle), _
                                                                             ByVal Feeds As List(Of Feed)) As DataSet
        ' This routine will create an historical report database with foce schema.
        ' Report_Type: 0 = Raw Data Report, 1 = Diet Report.

        '-----------------------------------------------------------------------------------------------|
        '   Note: Outputs_CN can also the composite (calculation) database connection, so that CRs are  |
        '           created in the composite historical report database.                                |
        '-----------------------------------------------------------------------------------------------|

        Dim basic_output_filter As String = "((CaptureDate >= #" & To_US_Date_Format(CD_From) & "#) AND " & _
                                                      "(CaptureDate <= #" & To_US_Date_Format(CD_To) & "#))"
        Dim Groups_filter As String = ""
        Dim Feeds_filter As String = ""
        Dim Composite_Feeds_filter As String = ""

        If Report_Type = 0 Then                             ' 0 = Raw Data Report. So apply the Groups filter.

            If Groups.Count > 0 Then

                Groups_filter = "("
                For I As Integer = 0 To (Groups.Count - 1)
                    With Groups.Item(I)
                        Groups_filter &= "(LocationName = '" & SQL_Text(.LocationName) & "' AND CattleName = '" & SQL_Text(.CattleName) & "')"
                        If I < (Groups.Count - 1) Then Groups_filter &= " OR "
                    End With
                Next
                Groups_filter &= ")"

            End If

        Else                                                 ' 1 = Diet Report. So apply the Feeds filter.

            If Feeds.Count > 0 Then

                Feeds_filter = "("
                Composite_Feeds_filter = "("

                For I As Integer = 0 To (Feeds.Count - 1)
                    With Feeds.Item(I)
                        Feeds_filter &= "(FeedName = '" & SQL_Text(.FeedName) & "' AND Source = '" & SQL_Text(.Source) & _
                                       "' AND SourceID = '" & SQL_Text(.SourceID) & "' AND Mill_ID = '" & SQL_Text(.Mill_ID) & "')"
                        Composite_Feeds_filter &= "(CompositeName = '" & SQL_Text(.FeedName) & "' AND Source = '" & _
                                        SQL_Text(.Source) & "' AND SourceID = '" & SQL_Text(.SourceID) & "' AND Mill_ID = '" & _
                                                                            SQL_Text(.Mill_ID) & "')"
                        If I < (Feeds.Count - 1) Then
                            Feeds_filter &= " OR "
                            Composite_Feeds_filter &= " OR "
                        End If
                    End With
                Next
                Feeds_filter &= ")"
                Composite_Feeds_filter &= ")"

            End If

        End If

        ' Get a list of tables in the tail schemas database.
        Dim DS As New DataSet
        Dim Criteria(3) As Object
        Criteria(3) = "TABLE"
        Dim Schema As DataTable = Outputs_CN.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Criteria)
        For Each row As DataRow In Schema.Rows
            Dim table_name As String = row.Item("Table_Name").ToString
            ' Create an OleDb data adapter for the output tables and fill it.
            Dim OutputTables_SQL As String = "SELECT * FROM [" & table_name & "]"
            If table_name <> "Info" Then
                OutputTables_SQL &= " WHERE "   ' Do not apply any filters on the info table.
                If Report_Type = 0 Then         ' 0 = Raw Data Report. So apply the Groups filter.
                    Select Case True
                        Case table_name.Contains("Cattle") = True : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "Fecal" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "GIT_1" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "GIT_2" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "Growth" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "LowerTract_1" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "LowerTract_2" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "MG" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "Rations" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "Reserves" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "Rumen" : OutputTables_SQL &= Groups_filter & " AND "
                        Case table_name = "Uterus" : OutputTables_SQL &= Groups_filter & " AND "
                    End Select
                Else                            ' 1 = Diet Report. So apply the Feeds filter.
                    Select Case table_name
                        Case "FarmFeeds", "FeedData1", "FeedData2", "FeedData3", "FeedData4", "Default_Opt_and_Amounts"
                            OutputTables_SQL &= Feeds_filter & " AND "
                        Case "CompositeFeeds", "CompositeFeedData1", "CompositeFeedData2", "CompositeFeedData3", "CompositeFeedData4"
                            OutputTables_SQL &= Composite_Feeds_filter & " AND "

                    End Select
                End If
                OutputTables_SQL &= basic_output_filter
            End If
            Dim da As New OleDbDataAdapter(New OleDbCommand(OutputTables_SQL, Outputs_CN))
            da.FillSchema(DS, SchemaType.Source, table_name)
            da.Fill(DS, table_name)
        Next

        Return DS

    End Function   ' This routine will create an historical report database with foce schema.

    Friend Function SQL_Text(ByVal Value As Object) As String

        Return Replace(CStr(Value), "'", "''")

    End Function   ' Doubles single quotes so that a value can stand inside an SQL text literal.

End Module

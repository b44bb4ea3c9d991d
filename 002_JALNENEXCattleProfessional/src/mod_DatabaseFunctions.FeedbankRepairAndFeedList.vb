' Three helpers work on Access/Jet feedbank and herd database files. The first opens a database
' through ADO and ADOX and turns on "Allow Zero Length" for a fixed set of text columns in the
' Feeds and CompositeFeeds tables, returning "OK" or "FAIL" as an Object. The second moves a
' feedbank file from the feedbanks folder into a quarantine folder, creating that folder first.
' The third reads every row of a feedbank's Feeds table over OLE DB into a list of Fd objects,
' filling defaults for nullable columns. They share only the module-level folder paths, the
' DB_Provider connection prefix and the RM resource lookup.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.AnimalTypeDefs
Imports DevComponents.DotNetBar
Imports JALNENEX.WeightDefs

Partial Module mod_DatabaseFunctions
    ' ******************************************************************************************************************
    ' Purpose: Fix issues with 0 length strings in databases
    ' Impacts: feeds, feedbanks, diet files, and herd files
    ' Shouldn't impact migration since there is no reading of fields in code that have their titles
    '          changed.
    ' ******************************************************************************************************************
    Public Function Update_Zero_Length_String_Setting(ByVal ConnString As String) As Object
        ' This function converts the jet database to allow zero length "Text" fields. Access98 Databases Only.
        Dim ADO_Conn As New ADODB.Connection
        Dim ADOX_Cat As New ADOX.Catalog
        Dim ADOX_Tbl As ADOX.Table

        ' Every field name is tried against every table, so herd-file names in the list are also
        ' attempted on the feed tables, where missing columns just hit the inner Catch.
        Dim Tables_To_Change As New List(Of String)
        Dim Fields_To_Change As New List(Of String)

        'Specify names of tables we will be changing
        Tables_To_Change.Add("Feeds")
        Tables_To_Change.Add("CompositeFeeds")

        'Specify names of fields we will change to allow 0 length.
        Fields_To_Change.Add("PWD") 'Feed File
        Fields_To_Change.Add("Notes") 'Feed File, Herd File
        Fields_To_Change.Add("Lab") 'Feed File
        Fields_To_Change.Add("LabSampleID") 'Feed File
        Fields_To_Change.Add("TAG_ID") 'Herd File
        Fields_To_Change.Add("Alt_ID_1") 'Herd File
        Fields_To_Change.Add("Alt_ID_2") 'Herd File
        Fields_To_Change.Add("Alt_ID_3") 'Herd File
        Fields_To_Change.Add("Alt_ID_4") 'Herd File

        Fields_To_Change.Add("JALNENEX_SourceID")
        Fields_To_Change.Add("JALNENEX_Name")
        Fields_To_Change.Add("Product_Type")
        Fields_To_Change.Add("FeedMill_ID")


        Try
            ' If the open fails, "FAIL" is returned before the catalog is touched, so there is
            ' nothing to close.
            ADO_Conn.Open(ConnString, "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
        Catch ExA As Exception
            Return "FAIL"
        End Try

        ADOX_Cat.ActiveConnection = ADO_Conn

        For Each table As String In Tables_To_Change
            ' Each listed table must exist, because only the per-column work below is wrapped in a
            ' Try.
            ADOX_Tbl = ADOX_Cat.Tables.Item(table)

            For Each column As String In Fields_To_Change
                Try
                    ' This provider-specific property is set column by column, and any error (a
                    ' missing column or a column that lacks the property) is ignored so the
                    ' remaining columns still get processed.
                    ADOX_Tbl.Columns.Item(column).Properties.Item("Jet OLEDB:Allow Zero Length").Value = True
                Catch ex As Exception
                    'do nothing
                End Try
            Next


        Next

        ADO_Conn.Close()
        ADOX_Cat = Nothing
        ADO_Conn = Nothing

        ' "OK" means only that the connection opened and the tables were found, since per-column
        ' failures are not reported.
        Return "OK"
    End Function

    ''' <summary>
    ''' FB_Name is a file name relative to Feedbanks_Folder_Path, and it keeps the same name inside
    ''' the quarantine folder.
    ''' </summary>
    Public Sub Quarantine_Feedbank(ByVal FB_Name As String)
        Dim Old_Location_PathName As String
        Dim New_Location_PathName As String

        Old_Location_PathName = Feedbanks_Folder_Path & "\" & FB_Name
        New_Location_PathName = Quarantined_Feedbanks_Folder_Path & "\" & FB_Name

        ' The target folder must exist before MoveFile can place the file there.
        If My.Computer.FileSystem.DirectoryExists(Quarantined_Feedbanks_Folder_Path) = False Then
            System.IO.Directory.CreateDirectory(Quarantined_Feedbanks_Folder_Path)
        End If

        Try
            ' MoveFile is called without an overwrite flag, so if a file of the same name is
            ' already quarantined the move throws, the empty Catch swallows it, and the feedbank
            ' stays where it was.
            My.Computer.FileSystem.MoveFile(Old_Location_PathName, New_Location_PathName)
        Catch ex As Exception

        End Try
    End Sub
    Public Function Get_Feeds_List_From_Feedbank(ByVal Feedbank_PathName As String, ByVal Pwd As String) As List(Of Fd)
        Dim TheFeeds As New List(Of Fd)
        Dim connString As String
        Dim conn As OleDbConnection
        Dim sql As String
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim FdToAdd As Fd
        Dim ErrMsg As String

        ' DB_Provider should be featured in a file configures to the version of windows installed.
        If Pwd <> "" Then
            connString = DB_Provider & "Data Source=" _
            & Feedbank_PathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            connString = DB_Provider & "Data Source=" & Feedbank_PathName
        End If

        conn = New System.Data.OleDb.OleDbConnection(connString)
        sql = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, LastUpdateDate, " _
        & "EditedBy, WorkingPrice, IndependentWorkingPrice, Display_Formula, Unlockable, " _
        & "PWD, Notes, Price_LastUpdateDate, AvailableInMill, Density, " _
        & "Lab, LabSampleID, LabSubmissionDate FROM Feeds"
        cmd = New OleDbCommand(sql, conn)
        ' Open failures propagate as-is, while a failing query is wrapped below in an
        ' ApplicationException with a localized prefix after the connection is closed.
        conn.Open()
        Try
            reader = cmd.ExecuteReader()
        Catch ex As Exception
            ErrMsg = RM.GetString("Retrieve Feed Error") & ":  " & ex.Message
            conn.Close()
            Throw New System.ApplicationException(ErrMsg)
        End Try
        While reader.Read
            ' Columns read without IsDBNull checks, such as these and the prices and flags below,
            ' must hold values, because Option Strict Off converts the Object values implicitly.
            FdToAdd = New Fd(reader.Item("FeedName"), reader.Item("Source"), reader.Item("SourceID"), reader.Item("Mill_ID"))
            FdToAdd.FeedType = reader.Item("FeedType")
            FdToAdd.LastUpdateDate = reader.Item("LastUpdateDate")
            FdToAdd.Price_LastUpdateDate = reader.Item("Price_LastUpdateDate")

            If Not IsDBNull(reader.Item("EditedBy")) Then
                FdToAdd.LastEditedBy = reader.Item("EditedBy")
            Else
                FdToAdd.LastEditedBy = ""
            End If

            FdToAdd.WorkingPrice = reader.Item("WorkingPrice")
            FdToAdd.IWP = reader.Item("IndependentWorkingPrice")
            FdToAdd.Display_Formula = reader.Item("Display_Formula")
            FdToAdd.Unlockable = reader.Item("Unlockable")
            FdToAdd.AvailableInMill = reader.Item("AvailableInMill")

            ' Nullable columns get fixed defaults: 0 for Density, "" for the text fields, and
            ' 1/1/1900 as a placeholder LabSubmissionDate.
            If Not IsDBNull(reader.Item("Density")) Then
                FdToAdd.Density = reader.Item("Density")
            Else
                FdToAdd.Density = 0.0F
            End If
            If Not IsDBNull(reader.Item("PWD")) Then
                FdToAdd.PWD = reader.Item("PWD")
            Else
                FdToAdd.PWD = ""
            End If
            If Not IsDBNull(reader.Item("Notes")) Then
                FdToAdd.Notes = reader.Item("Notes")
            Else
                FdToAdd.Notes = ""
            End If
            If Not IsDBNull(reader.Item("Lab")) Then
                FdToAdd.Lab = reader.Item("Lab")
            Else
                FdToAdd.Lab = ""
            End If
            If Not IsDBNull(reader.Item("LabSampleID")) Then
                FdToAdd.LabSampleID = reader.Item("LabSampleID")
            Else
                FdToAdd.LabSampleID = ""
            End If
            If Not IsDBNull(reader.Item("LabSubmissionDate")) Then
                FdToAdd.LabSubmissionDate = reader.Item("LabSubmissionDate")
            Else
                FdToAdd.LabSubmissionDate = #1/1/1900#
            End If
            ' IsComposite is derived from FeedType alone. For example, "Composite" gives True and
            ' "Forage" gives False.
            If FdToAdd.FeedType <> "Composite" Then
                FdToAdd.IsComposite = False
            Else
                FdToAdd.IsComposite = True
            End If
            TheFeeds.Add(FdToAdd)
        End While
        ' The connection is closed only on the normal path, after every row has been added.
        conn.Close()
        Return TheFeeds
    End Function
End Module

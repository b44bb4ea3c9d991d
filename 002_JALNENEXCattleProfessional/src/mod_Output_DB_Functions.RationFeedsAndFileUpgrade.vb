' Reads a saved ration back out of an output database and rebuilds it as a clsRation. It also
' brings an output database's table layout up to version 5. OutputsDB_Get_Ration first calls
' OutputsDB_Get_Feeds to list the farm feeds captured on the same date, then reads the ration
' lines for one location and cattle group. Each line is matched to that list on four keys, and the
' full feed object is loaded through OutputsDB_Get_Feed. Capture dates go into the SQL as date
' literals built by To_US_Date_Format, names go in as positional parameters, and the upgrade
' routine applies its changes through the shared Outputs_CN.
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

Module mod_Output_DB_Functions
    'OUTPUT DB SECTION
    Public Outputs_CN As OleDbConnection

    ''' <summary>
    ''' Builds the ration fed to one cattle group at one location on Capture_Date. RecipeName only
    ''' labels the result and plays no part in the query. The feed list is loaded before the Rations
    ''' query, so a ration line can only resolve to a feed captured on the same date; with no ration
    ''' lines, or none that match, the result is a clsRation with empty lists.
    ''' </summary>
    Public Function OutputsDB_Get_Ration(ByVal RecipeName As String, ByVal LocationName As String, ByVal CattleName As String, ByVal Capture_Date As Date, ByVal CN As OleDbConnection) As clsRation

        ' Parallel lists: index j in each holds one column of the j-th Rations row, in reader
        ' order, and all five grow together on every row so they stay the same length.
        Dim Feeds As List(Of String) = New List(Of String)
        Dim Sources As List(Of String) = New List(Of String)
        Dim SourceIDs As List(Of String) = New List(Of String)
        Dim Mill_IDs As List(Of String) = New List(Of String)
        Dim DMFeds As List(Of Single) = New List(Of Single)
        Dim Feed_Name, Feed_Source, Feed_ID, Feed_Mill_ID As String

        ' Full feed list for the date, with joined farm feeds first and composite feeds after;
        ' because the match loop below stops at the first hit, an earlier entry in this list wins
        ' over a later one with the same four keys.
        Dim zFds As List(Of Fd) = OutputsDB_Get_Feeds(Capture_Date, CN)

        ' Fds holds the loaded feed objects returned as Object by OutputsDB_Get_Feed; Fd_DMFeds
        ' holds the dry-matter amount for the feed at the same index.
        Dim Fds As ArrayList = New ArrayList
        Dim Fd_DMFeds As List(Of Single) = New List(Of Single)
        Dim CMD As OleDbCommand = New OleDbCommand

        '*****************************************************************************************************************
        'EXTRACT RATION DATA FROM OUTPUT DB INTO ARRAY LISTS
        '*****************************************************************************************************************

        Dim SQL As String = "SELECT FeedName, Source, SourceID, Mill_ID, DMFed " &
            "FROM Rations " &
            "WHERE LocationName = ? " &
            "AND CattleName = ? " &
            "AND CaptureDate = #" & To_US_Date_Format(Capture_Date) & "#"

        ' OleDb binds ? placeholders by position, not by name, so the two AddWithValue calls must
        ' stay in the same order as LocationName and CattleName in the WHERE clause; the names
        ' given are only labels.
        Dim CMD2 As OleDbCommand = New OleDbCommand(SQL, CN)
        ' A Nothing name is sent as an empty string, so it matches only rows whose stored name is
        ' an empty string.
        CMD2.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD2.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        Dim DR As OleDbDataReader = CMD2.ExecuteReader

        While DR.Read
            Feeds.Add(DR.Item("FeedName"))
            Sources.Add(DR.Item("Source"))
            SourceIDs.Add(DR.Item("SourceID"))
            Mill_IDs.Add(DR.Item("Mill_ID"))
            DMFeds.Add(DR.Item("DMFed"))
        End While
        ' The reader is closed before the matching loop, so CN has no open reader while
        ' OutputsDB_Get_Feed runs further commands on it.
        DR.Close()
        CMD2.Dispose()

        '*****************************************************************************************************************
        'MATCH UP FEEDS IN CURRENT ARRAY LIST TO COMPLETE FEED LIST AND RETURN FEED OBJECT ARRAY
        '*****************************************************************************************************************
        If Feeds.Count > 0 Then
            ' Each ration line is matched to farm feeds on all four keys: name, source, source ID
            ' and mill ID. A line with no match adds nothing to Fds or Fd_DMFeds. A line matching
            ' several entries uses only the first match, so the positions in Fds and Fd_DMFeds
            ' line up.
            For j As Integer = 0 To Feeds.Count - 1
                Feed_Name = CStr(Feeds.Item(j))
                Feed_Source = CStr(Sources.Item(j))
                Feed_ID = CStr(SourceIDs.Item(j))
                Feed_Mill_ID = CStr(Mill_IDs.Item(j))

                If zFds.Count > 0 Then
                    For k As Integer = 0 To zFds.Count - 1
                        ' Example: ration rows Hay, Barley and Salt, where Salt has no entry in
                        ' zFds with the same source, source ID and mill ID, give Fds = [Hay
                        ' object, Barley object] and Fd_DMFeds = [Hay DMFed, Barley DMFed], in the
                        ' order the rows were read.
                        If zFds.Item(k).Name = Feed_Name And zFds.Item(k).Source = Feed_Source And zFds.Item(k).SourceID = Feed_ID And zFds.Item(k).Mill_ID = Feed_Mill_ID Then
                            Fds.Add(OutputsDB_Get_Feed(zFds.Item(k), CN))
                            Fd_DMFeds.Add(DMFeds.Item(j))
                            Exit For
                        End If
                    Next k
                End If
            Next j
        End If
        ' Both lists are handed over with matching positions; an empty ration yields a clsRation
        ' built from empty lists rather than Nothing.
        Return New clsRation(RecipeName, Fds, Fd_DMFeds)

    End Function

    ''' <summary>
    ''' Returns the farm feeds captured on Caputre_Date in two passes. The first pass joins
    ''' FarmFeeds with FeedData1 on name, source, source ID, mill ID and the date, so a FarmFeeds
    ''' row without a FeedData1 partner on that date is left out. The second pass adds FarmFeeds
    ''' rows flagged IsComposite on the same date without the join. Within each pass rows follow
    ''' FdIndex, and all first-pass rows come before all second-pass rows.
    ''' </summary>
    Public Function OutputsDB_Get_Feeds(ByVal Caputre_Date As Date, ByVal CN As OleDbConnection) As List(Of Fd)

        Dim Fds As List(Of Fd) = New List(Of Fd)
        Dim aFd As Fd

        '*****************************************************************************************************************
        '* CREATE FARM FEEDS AND LOAD THEM INTO FEED ARRAY
        '*****************************************************************************************************************
        Dim SQL As String = "SELECT A.FeedName, A.Source, A.SourceID, A.Mill_ID, A.IsComposite, A.Unlockable, A.WorkingPrice, A.IndependentWorkingPrice, A.LastUpdateDate, A.LastEditedBy, A.Price_LastUpdateDate, A.PWD, A.InventoryAmount, A.InventoryDays, A.ShrinkPercentage, A.MinPercentageUsed, A.Notes, B.FeedType, B.Purchased " &
        "FROM FarmFeeds A, FeedData1 B " &
        "WHERE A.FeedName = B.FeedName " &
        "AND A.Source = B.Source " &
        "AND A.SourceID = B.SourceID " &
        "AND A.Mill_ID = B.Mill_ID " &
        "AND A.CaptureDate = #" & To_US_Date_Format(Caputre_Date) & "# AND B.CaptureDate = #" & To_US_Date_Format(Caputre_Date) & "# " &
        "ORDER BY A.FdIndex"
        Dim CMD As OleDbCommand = New OleDbCommand(SQL, CN)
        Dim DR As OleDbDataReader
        ' These locals are reused for every row of both passes; each one is reassigned on every
        ' row, so no value from an earlier row carries over into the next Fd.
        Dim Name As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        Dim FeedType As String
        Dim IsComposite As Boolean
        Dim Unlockable As Boolean
        Dim WorkingPrice As Single
        Dim IWP As Boolean
        Dim LastUpdateDate As Date
        Dim LastEditedBy As String
        Dim Price_LastUpdateDate As Date
        Dim PWD As String
        Dim Purchased As Boolean = False
        Dim InventoryAmount As Single
        Dim InventoryDays As Integer
        Dim ShrinkPercentage As Single
        Dim MinPercentage As Single
        Dim Notes As String

        Try
            ' A failing query is rethrown as an ApplicationException whose message joins a text
            ' fetched by key with the driver's own message, so callers see one exception type for
            ' load failures.
            DR = CMD.ExecuteReader
        Catch Ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & Ex.Message)
        End Try
        While DR.Read
            Name = DR.Item("FeedName")
            Source = DR.Item("Source")
            SourceID = DR.Item("SourceID")
            Mill_ID = DR.Item("Mill_ID")
            FeedType = DR.Item("FeedType")
            IsComposite = DR.Item("IsComposite")
            Unlockable = DR.Item("Unlockable")
            Purchased = DR.Item("Purchased")
            ' Null prices and amounts become 0 and Null text becomes an empty string, so every Fd
            ' property below receives a value.
            If Not IsDBNull(DR.Item("WorkingPrice")) Then WorkingPrice = DR.Item("WorkingPrice") Else WorkingPrice = 0
            IWP = DR.Item("IndependentWorkingPrice")
            ' A Null date falls back to today: Now.ToShortDateString gives a date string that is
            ' converted back to a Date with no time part.
            If Not IsDBNull(DR.Item("LastUpdateDate")) Then LastUpdateDate = DR.Item("LastUpdateDate") Else LastUpdateDate = Now.ToShortDateString
            If Not IsDBNull(DR.Item("LastEditedBy")) Then LastEditedBy = DR.Item("LastEditedBy") Else LastEditedBy = ""
            If Not IsDBNull(DR.Item("Price_LastUpdateDate")) Then Price_LastUpdateDate = DR.Item("Price_LastUpdateDate") Else Price_LastUpdateDate = Now.ToShortDateString
            If Not IsDBNull(DR.Item("PWD")) Then PWD = DR.Item("PWD") Else PWD = ""
            If Not IsDBNull(DR.Item("InventoryAmount")) Then InventoryAmount = DR.Item("InventoryAmount") Else InventoryAmount = 0.0
            If Not IsDBNull(DR.Item("InventoryDays")) Then InventoryDays = DR.Item("InventoryDays") Else InventoryDays = 0
            If Not IsDBNull(DR.Item("ShrinkPercentage")) Then ShrinkPercentage = DR.Item("ShrinkPercentage") Else ShrinkPercentage = 0.0
            If Not IsDBNull(DR.Item("MinPercentageUsed")) Then MinPercentage = DR.Item("MinPercentageUsed") Else MinPercentage = 0.0
            If Not IsDBNull(DR.Item("Notes")) Then Notes = DR.Item("Notes") Else Notes = ""
            ' Rows with an empty FeedName are skipped and produce no Fd.
            If Name <> "" Then
                aFd = New Fd(Name, Source, SourceID, Mill_ID)
                aFd.FeedType = FeedType
                aFd.IsComposite = IsComposite
                aFd.Unlockable = Unlockable
                aFd.WorkingPrice = WorkingPrice
                aFd.IWP = IWP
                aFd.LastUpdateDate = LastUpdateDate
                aFd.LastEditedBy = LastEditedBy
                aFd.Price_LastUpdateDate = Price_LastUpdateDate
                aFd.PWD = PWD
                aFd.Purchased = Purchased
                aFd.InventoryAmount = InventoryAmount
                aFd.InventoryDays = InventoryDays
                aFd.ShrinkPercentage = ShrinkPercentage
                aFd.MinPercentageUsed = MinPercentage
                aFd.Notes = Notes
                Fds.Add(aFd)
            End If
        End While
        ' Closing and releasing the first reader and command leaves CN free for the second query.
        DR.Close()
        CMD.Dispose()
        DR = Nothing
        CMD = Nothing

        'Add composite feeds
        SQL = "SELECT FeedName, Source, SourceID, Mill_ID, IsComposite, Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, LastEditedBy, Price_LastUpdateDate, PWD, InventoryAmount, InventoryDays, ShrinkPercentage, MinPercentageUsed, Notes " &
            "FROM FarmFeeds " &
            "WHERE IsComposite = TRUE AND CaptureDate = #" & To_US_Date_Format(Caputre_Date) & "# " &
            "ORDER BY FdIndex"
        ' The first pass keeps only feeds that also have a FeedData1 row; this pass reads
        ' composite feeds from FarmFeeds alone so they are listed even without one.
        CMD = New OleDbCommand(SQL, CN)

        Try
            DR = CMD.ExecuteReader
        Catch Ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & Ex.Message)
        End Try
        While DR.Read
            Name = DR.Item("FeedName")
            Source = DR.Item("Source")
            SourceID = DR.Item("SourceID")
            Mill_ID = DR.Item("Mill_ID")
            ' FarmFeeds on its own supplies no FeedType or Purchased column, so these feeds are
            ' typed as Composite here and marked as not purchased further down.
            FeedType = "Composite"
            IsComposite = DR.Item("IsComposite")
            Unlockable = DR.Item("Unlockable")
            If Not IsDBNull(DR.Item("WorkingPrice")) Then WorkingPrice = DR.Item("WorkingPrice") Else WorkingPrice = 0
            IWP = DR.Item("IndependentWorkingPrice")
            If Not IsDBNull(DR.Item("LastUpdateDate")) Then LastUpdateDate = DR.Item("LastUpdateDate") Else LastUpdateDate = Now.ToShortDateString
            If Not IsDBNull(DR.Item("LastEditedBy")) Then LastEditedBy = DR.Item("LastEditedBy") Else LastEditedBy = ""
            If Not IsDBNull(DR.Item("Price_LastUpdateDate")) Then Price_LastUpdateDate = DR.Item("Price_LastUpdateDate") Else Price_LastUpdateDate = Now.ToShortDateString
            If Not IsDBNull(DR.Item("PWD")) Then PWD = DR.Item("PWD") Else PWD = ""
            If Not IsDBNull(DR.Item("InventoryAmount")) Then InventoryAmount = DR.Item("InventoryAmount") Else InventoryAmount = 0.0
            If Not IsDBNull(DR.Item("InventoryDays")) Then InventoryDays = DR.Item("InventoryDays") Else InventoryDays = 0
            If Not IsDBNull(DR.Item("ShrinkPercentage")) Then ShrinkPercentage = DR.Item("ShrinkPercentage") Else ShrinkPercentage = 0.0
            If Not IsDBNull(DR.Item("MinPercentageUsed")) Then MinPercentage = DR.Item("MinPercentageUsed") Else MinPercentage = 0.0
            If Not IsDBNull(DR.Item("Notes")) Then Notes = DR.Item("Notes") Else Notes = ""

            Purchased = False
            If Name <> "" Then
                aFd = New Fd(Name, Source, SourceID, Mill_ID)
                aFd.FeedType = FeedType
                aFd.IsComposite = IsComposite
                aFd.Unlockable = Unlockable
                aFd.WorkingPrice = WorkingPrice
                aFd.IWP = IWP
                aFd.LastUpdateDate = LastUpdateDate
                aFd.LastEditedBy = LastEditedBy
                aFd.Price_LastUpdateDate = Price_LastUpdateDate
                aFd.PWD = PWD
                aFd.Purchased = Purchased
                aFd.InventoryAmount = InventoryAmount
                aFd.InventoryDays = InventoryDays
                aFd.ShrinkPercentage = ShrinkPercentage
                aFd.MinPercentageUsed = MinPercentage
                aFd.Notes = Notes
                Fds.Add(aFd)
            End If
        End While
        DR.Close()
        CMD.Dispose()
        DR = Nothing
        CMD = Nothing

        Return Fds

    End Function

    ''' <summary>
    ''' Loads the full feed object for a list entry: ordinary feeds go through
    ''' FarmDB_Get_Singleton_Feed on CN, and composite feeds go through FarmDB_Get_Composite with
    ''' Nothing as its second argument. The Object return type lets either kind of result be
    ''' returned and stored side by side in the ration's ArrayList.
    ''' </summary>
    Public Function OutputsDB_Get_Feed(ByVal Feed As Fd, ByVal CN As OleDbConnection) As Object
        If Feed.IsComposite = False Then
            Return FarmDB_Get_Singleton_Feed(Feed, CN)
        Else
            Return FarmDB_Get_Composite(Feed, Nothing)
        End If
    End Function


    'OUTPUT FILE UPDATE CODE
    Public Sub Confirm_And_Update_Output_File_Structure(ByVal CN As OleDbConnection)
        ' Upgrades an output file step by step until its stored OutputFileVersion reaches 5. X
        ' holds the version being worked on.
        Dim aStr As String
        Dim X As Integer = 0
        Dim cmd As OleDbCommand
        Dim DR As OleDbDataReader

        'if the output file does not contain version information or the stored version is less than 5 then run the update code.
        '*****************************************************************************************************************
        'GET TABLE INFO ABOUT OUTPUT FILE VERSION
        '*****************************************************************************************************************
        aStr = "SELECT OutputFileVersion FROM Info"
        cmd = New OleDbCommand(aStr, CN)
        ' Only the first row of Info is read. Any failure here leaves X at 0, so the file is
        ' treated as unversioned and every step from case 0 runs. Failures include a missing table
        ' or column, an empty table where Read returns False and the Item lookup throws, or a Null
        ' value that cannot become an Integer.
        Try
            DR = cmd.ExecuteReader
            DR.Read()
            X = DR.Item("OutputFileVersion")       'READS TABLE DATA
        Catch ex As Exception
            X = 0
        End Try
        ' DR is still Nothing if ExecuteReader threw, so Close and Dispose are each wrapped to
        ' swallow the resulting error.
        Try
            DR.Close()
        Catch Ex As Exception
        End Try
        Try
            cmd.Dispose()
        Catch Ex As Exception
        End Try
        DR = Nothing
        cmd = Nothing
        ' DoEvents lets the Windows Forms message loop process pending events, keeping the
        ' interface responsive between upgrade steps.
        System.Windows.Forms.Application.DoEvents()
        ' Each case applies one version's changes, writes the new number into Info and raises X by
        ' one, so the loop runs every remaining case in order. For example, a file at version 2
        ' runs cases 2, 3 and 4 and ends at 5, and a file already at 5 or above skips the loop.
        While X < 5
            DR = Nothing
            cmd = Nothing
            System.Windows.Forms.Application.DoEvents()

            'updates to follow
            Select Case X
                'X = 0 INDICATES INITIAL NEW FILE OR UPDATE 0 TO 1
                Case 0
                    '*****************************************************************************************************************
                    'ALTER STRUCTURE OF GIT TABLES 1 - GIT_1 UPDATE FOR BUTYRIC INTAKE
                    '*****************************************************************************************************************
                    aStr = "ALTER TABLE GIT_1 ADD COLUMN Total_Butyric_Intake SINGLE, ButyricConc SINGLE"
                    ' These statements run on Outputs_CN, not on CN. In cases 0 to 3 every failure
                    ' is rethrown as an ApplicationException carrying the same message, which
                    ' stops the upgrade at once.
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    ' Existing rows get Null in newly added columns; this UPDATE has no WHERE
                    ' clause, so it sets them to 0 on every row.
                    aStr = "UPDATE GIT_1 SET Total_Butyric_Intake = 0, ButyricConc = 0"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                    '*****************************************************************************************************************
                    'ALTER STRUCTURE OF GIT TABLES 2 - GIT_2 UPDATE PRE-FERMENTATION ALP FOR DNDF
                    '*****************************************************************************************************************
                    aStr = "ALTER TABLE GIT_2 ADD COLUMN per_dNDF_12HR SINGLE, per_dNDF_30HR SINGLE, per_dNDF_72HR SINGLE, per_dNDF_120HR SINGLE, per_dNDF_240HR SINGLE"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    aStr = "UPDATE GIT_2 SET per_dNDF_12HR = 0, per_dNDF_30HR = 0, per_dNDF_72HR = 0, per_dNDF_120HR = 0, per_dNDF_240HR = 0"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                    '*****************************************************************************************************************
                    'ALTER STRUCTURE OF GIT TABLES 3 - UPDATE VERSION INDICATOR
                    '*****************************************************************************************************************
                    aStr = "UPDATE Info SET OutputFileVersion = 1"
                    ' The version number is written only after the case's other statements have
                    ' succeeded, so an exception leaves the stored version at its previous value.
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                    X = X + 1

                    'X = 1
                Case 1
                    aStr = "CREATE TABLE Cattle_Methane_Prediction(LocationName STRING, CattleName STRING, CaptureDate DATE, CH4_MJ SINGLE, CH4_Mcal SINGLE, CH4_L SINGLE)"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    ' One methane row is created for each Cattle_Inputs row by copying its three
                    ' key columns; the CH4 columns start out Null and are zeroed by the next
                    ' statement.
                    aStr = "INSERT INTO Cattle_Methane_Prediction (LocationName, CattleName, CaptureDate) SELECT LocationName, CattleName, CaptureDate FROM Cattle_Inputs"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    aStr = "UPDATE Cattle_Methane_Prediction SET CH4_MJ = 0, CH4_Mcal = 0, CH4_L = 0"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    aStr = "UPDATE Info SET OutputFileVersion = 2"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                    X = X + 1

                    'X = 2
                Case 2
                    aStr = "ALTER TABLE Cattle_Inputs ADD COLUMN Meat_Breed BIT, IOFC_Calculation STRING, Actual_MilkProduction SINGLE, Actual_MilkFat SINGLE, Actual_MilkProtein SINGLE, Actual_MilkLactose SINGLE, Rainfall INTEGER, CleanWool INTEGER"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    ' Existing records take their current MilkProduction, MilkFat, MilkProtein and
                    ' MilkLactose values as the actual figures. They are also marked Predicted for
                    ' IOFC_Calculation and not a meat breed, with Rainfall and CleanWool set to 0.
                    aStr = "UPDATE Cattle_Inputs SET Meat_Breed = FALSE, IOFC_Calculation = 'Predicted', Actual_MilkProduction = MilkProduction, Actual_MilkFat = MilkFat, Actual_MilkProtein = MilkProtein, Actual_MilkLactose = MilkLactose, Rainfall = 0, CleanWool = 0"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    '*****************************************************************************************************************
                    'ALTER STRUCTURE OF GIT TABLES 1 - GIT_1 UPDATE FOR TOTAL C18:4 INTAKE
                    '*****************************************************************************************************************
                    aStr = "ALTER TABLE GIT_1 ADD COLUMN Total_C18_4_Intake SINGLE"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    ' Zeroes the new C18:4 intake column on all existing GIT_1 rows, in the same
                    ' way as the case 0 columns.
                    aStr = "UPDATE GIT_1 SET Total_C18_4_Intake = 0"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                    '*****************************************************************************************************************
                    'ALTER STRUCTURE OF GIT TABLES - UPDATE VERSION INDICATOR
                    '*****************************************************************************************************************
                    aStr = "UPDATE Info SET OutputFileVersion = 3"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                    X = X + 1

                    'X = 3
                Case 3
                    ' Adds DPA_Total to GIT_2 and zeroes it on every row before the version moves
                    ' to 4.
                    aStr = "ALTER TABLE GIT_2 ADD COLUMN DPA_Total SINGLE"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    aStr = "UPDATE GIT_2 SET DPA_Total = 0"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try

                    aStr = "UPDATE Info SET OutputFileVersion = 4"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                    X = X + 1

                    'X = 4
                Case 4
                    '*****************************************************************************************************************
                    'ALTER STRUCTURE OF GIT TABLES 3 - GIT_2 UPDATE
                    'ADD DPA_Total 
                    '*****************************************************************************************************************
                    aStr = "ALTER TABLE GIT_2 ADD COLUMN DPA_Total SINGLE"
                    ' These statements repeat case 3, but their errors are ignored, so a file
                    ' where DPA_Total already exists, as after case 3, still moves on to version
                    ' 5. In this case only the version update can still throw.
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch Ex As Exception
                    End Try

                    aStr = "UPDATE GIT_2 SET DPA_Total = 0"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch Ex As Exception
                    End Try
                    '*****************************************************************************************************************
                    'ALTER STRUCTURE OF GIT TABLES - UPDATE VERSION INDICATOR
                    '*****************************************************************************************************************
                    aStr = "UPDATE Info SET OutputFileVersion = 5"
                    cmd = New OleDbCommand(aStr, Outputs_CN)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                    X = X + 1

                    'X = 5 INDICATES THAT CONVERSION TO VERSION 5 HAS TAKEN PLACE
            End Select
        End While
    End Sub


    Private Sub Dummy()
    End Sub

End Module

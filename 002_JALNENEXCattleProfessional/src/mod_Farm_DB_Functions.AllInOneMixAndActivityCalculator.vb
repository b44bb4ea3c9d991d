' Stores and reads farm database records through the shared OleDb connection Sim_CN: which cattle
' belong to the all-in-one farm, feed passwords and notes, a composite feed's mix outputs and feed
' constraints, and each location's activity calculator type and tie-stall and free-stall settings.
' Every statement uses positional ? markers filled by AddFarmDBTextParameter, while numbers and
' booleans are written into the SQL text, so the order of the Add calls must match the order of
' the markers. Most writers open Sim_CN when it is closed, but several methods use it without
' opening it. Replacements are done as a delete followed by an insert. Where rows drive further
' calls, they are first collected into lists and the reader is closed.
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Farm_DB_Functions

#Region "Variables"
#End Region

    ''' <summary>
    ''' OleDb ignores parameter names and binds values by position, so each call fills the next ? in
    ''' the command text. A Nothing value is stored as an empty string, so text fields never receive
    ''' a null from these methods.
    ''' </summary>
    Private Sub AddFarmDBTextParameter(Comd As OleDbCommand, Value As String)
        Comd.Parameters.AddWithValue("?", If(Value, ""))
    End Sub

#Region "All In One Cattle"
    ''' <summary>
    ''' Makes the pair a member of the all-in-one farm without creating duplicates. Any existing row
    ''' for the same location and cattle name is deleted first, so calling this twice still leaves
    ''' exactly one row.
    ''' </summary>
    Public Sub FarmDB_Add_All_In_One_Cattle(LocationName As String, CattleName As String)
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If
        Dim SQL As String = "DELETE FROM All_In_One_Cattle" _
                & " WHERE LocationName = ?" _
                & " AND CattleName = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, LocationName)
        AddFarmDBTextParameter(SimComd, CattleName)
        SimComd.ExecuteNonQuery()
        SQL = "INSERT INTO All_In_One_Cattle (LocationName, CattleName)" _
            & " VALUES (?, ?)"
        ' The second command needs its own parameters, so the pair is bound again in the order of
        ' the VALUES list.
        SimComd = New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, LocationName)
        AddFarmDBTextParameter(SimComd, CattleName)
        SimComd.ExecuteNonQuery()
    End Sub


    ''' <summary>
    ''' Deletes every row matching both names. If no row matches, this is not an error and the table
    ''' is left unchanged.
    ''' </summary>
    Public Sub FarmDB_Remove_All_In_One_Cattle(LocationName As String, CattleName As String)
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If
        Dim SQL As String = "DELETE FROM All_In_One_Cattle" _
                    & " WHERE LocationName = ?" _
                    & " AND CattleName = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, LocationName)
        AddFarmDBTextParameter(SimComd, CattleName)
        SimComd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Builds full cattle objects for every all-in-one entry, in the order the rows are read. The
    ''' names are read into two lists and the reader is closed before FarmDB_Get_Cattle is called,
    ''' so no reader is still open on Sim_CN while that function runs its own queries. An empty
    ''' table yields an empty list. Unlike the overload below, a missing table lets the reader error
    ''' reach the caller.
    ''' </summary>
    Public Function FarmDB_Get_All_In_One_Cattle() As List(Of clsCattle)
        Dim LocationNames As New List(Of String)
        Dim CattleNames As New List(Of String)
        Dim LocName As String
        Dim CattleName As String
        Dim Cattle As New List(Of clsCattle)

        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        Dim SQL As String = "SELECT * FROM All_In_One_Cattle"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        Dim SimDR As OleDbDataReader = SimComd.ExecuteReader
        Do While SimDR.Read()
            ' Both lists are filled from the same row, so they stay aligned by index, and the loop
            ' below pairs them that way.
            LocationNames.Add(SimDR.Item("LocationName"))
            CattleNames.Add(SimDR.Item("CattleName"))
        Loop
        SimDR.Close()
        SimComd.Dispose()
        SimDR = Nothing
        SimComd = Nothing

        If LocationNames.Count > 0 Then
            For indx = 0 To LocationNames.Count - 1
                LocName = LocationNames(indx)
                CattleName = CattleNames(indx)
                Cattle.Add(FarmDB_Get_Cattle(LocName, CattleName))
            Next
        End If

        Return Cattle

    End Function

    ''' <summary>
    ''' Returns only the names, through two ByRef lists. Both lists are always replaced with new
    ''' ones first, so the caller gets empty lists instead of its old contents when the table is
    ''' absent or empty.
    ''' </summary>
    Public Sub FarmDB_Get_All_In_One_Cattle(ByRef LocationNames As List(Of String), ByRef CattleNames As List(Of String))
        LocationNames = New List(Of String)
        CattleNames = New List(Of String)

        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        Dim SQL As String = "SELECT * FROM All_In_One_Cattle"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        Dim SimDR As OleDbDataReader
        ' Only opening the reader is guarded. An error while reading rows still reaches the
        ' caller.
        Try
            SimDR = SimComd.ExecuteReader
        Catch ex As Exception
            Return 'Probably means no All_In_One_Cattle table exists, in which case this DB version was never used with the All-In-One Farm
        End Try

        Do While SimDR.Read()
            LocationNames.Add(SimDR.Item("LocationName"))
            CattleNames.Add(SimDR.Item("CattleName"))
        Loop
        SimDR.Close()
        SimComd.Dispose()
        SimDR = Nothing
        SimComd = Nothing
    End Sub
#End Region

#Region "Composite Feeds"
    ''' <summary>
    ''' Sets one password for a feed in both FarmFeeds and CompositeFeeds and stamps the current
    ''' user and time. The feed is identified by four values: name, source, source ID and mill ID. A
    ''' feed that has no row in one of the tables is simply not updated there.
    ''' </summary>
    Public Sub FarmDB_Set_Feed_Password(Name As String, Source As String, SourceID As String, Mill_ID As String, PWD As String)
        Dim SQL As String = ""
        Dim UserName As String = My.Settings.UserName
        ' The timestamp goes into the SQL text as a #-delimited date literal, not as a parameter,
        ' so it adds no ? marker and needs no Add call.
        Dim UpdateDate As String = "#" & To_US_Date_Format(Now) & "#"
        ' Any dots in the formatted date become slashes, so the literal inside the # delimiters
        ' uses slash separators.
        UpdateDate = UpdateDate.Replace(".", "/")
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If
        SQL = "UPDATE FarmFeeds SET PWD = ?" _
                    & ", LastUpdateDate = " & UpdateDate _
                    & ", LastEditedBy = ?" _
                    & " WHERE FeedName = ?" _
                    & " AND Source = ?" _
                    & " AND SourceID = ?" _
                    & " AND Mill_ID = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        ' The binding order follows the ? order: PWD, then LastEditedBy, then the four key values.
        AddFarmDBTextParameter(SimComd, PWD)
        AddFarmDBTextParameter(SimComd, UserName)
        AddFarmDBTextParameter(SimComd, Name)
        AddFarmDBTextParameter(SimComd, Source)
        AddFarmDBTextParameter(SimComd, SourceID)
        AddFarmDBTextParameter(SimComd, Mill_ID)
        SimComd.ExecuteNonQuery()
        SimComd.Dispose()

        ' CompositeFeeds identifies the feed by FeedName, FeedSource, FeedSourceID and
        ' FeedMill_ID. The same four values are bound to those columns in the same order.
        SQL = "UPDATE CompositeFeeds SET PWD = ?" _
                    & ", LastUpdateDate = " & UpdateDate _
                    & ", LastEditedBy = ?" _
                    & " WHERE FeedName = ?" _
                    & " AND FeedSource = ?" _
                    & " AND FeedSourceID = ?" _
                    & " AND FeedMill_ID = ?"
        Dim SimComd2 As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd2, PWD)
        AddFarmDBTextParameter(SimComd2, UserName)
        AddFarmDBTextParameter(SimComd2, Name)
        AddFarmDBTextParameter(SimComd2, Source)
        AddFarmDBTextParameter(SimComd2, SourceID)
        AddFarmDBTextParameter(SimComd2, Mill_ID)
        SimComd2.ExecuteNonQuery()
        SimComd2.Dispose()
    End Sub

    ''' <summary>
    ''' Works like FarmDB_Set_Feed_Password but for Notes. It writes the same text, user and time to
    ''' both tables.
    ''' </summary>
    Public Sub FarmDB_Set_Feed_Notes(Name As String, Source As String, SourceID As String, Mill_ID As String, Notes As String)
        Dim SQL As String = ""
        Dim SimComd As OleDbCommand
        Dim UserName As String = My.Settings.UserName
        Dim UpdateDate As String = "#" & To_US_Date_Format(Now) & "#"
        UpdateDate = UpdateDate.Replace(".", "/")
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' Notes goes into the SQL text inside single quotes after PrepStr, not through a
        ' parameter. The first ? here is therefore LastEditedBy, and the bindings below begin with
        ' UserName.
        SQL = "UPDATE FarmFeeds SET Notes = '" & PrepStr(Notes) _
                    & "', LastUpdateDate = " & UpdateDate _
                    & ", LastEditedBy = ?" _
                    & " WHERE FeedName = ?" _
                    & " AND Source = ?" _
                    & " AND SourceID = ?" _
                    & " AND Mill_ID = ?"
        SimComd = New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, UserName)
        AddFarmDBTextParameter(SimComd, Name)
        AddFarmDBTextParameter(SimComd, Source)
        AddFarmDBTextParameter(SimComd, SourceID)
        AddFarmDBTextParameter(SimComd, Mill_ID)
        SimComd.ExecuteNonQuery()
        SimComd.Dispose()
        'Do the same in the CompositeFeeds table
        SQL = "UPDATE CompositeFeeds SET Notes = '" & PrepStr(Notes) _
                    & "', LastUpdateDate = " & UpdateDate _
                    & ", LastEditedBy = ?" _
                    & " WHERE FeedName = ?" _
                    & " AND FeedSource = ?" _
                    & " AND FeedSourceID = ?" _
                    & " AND FeedMill_ID = ?"
        Dim SimComd2 As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd2, UserName)
        AddFarmDBTextParameter(SimComd2, Name)
        AddFarmDBTextParameter(SimComd2, Source)
        AddFarmDBTextParameter(SimComd2, SourceID)
        AddFarmDBTextParameter(SimComd2, Mill_ID)
        SimComd2.ExecuteNonQuery()
        SimComd2.Dispose()
    End Sub

    ''' <summary>
    ''' Replaces the whole set of mix outputs stored for a composite. Every existing MixOutputs row
    ''' for the composite's name, source, source ID and mill ID is deleted, and then one row is
    ''' inserted for each list item, in list order. A Nothing composite changes nothing. A Nothing
    ''' or empty list leaves the composite with no outputs.
    ''' </summary>
    Public Sub FarmDB_Set_Mix_Outputs(Comp As clsComposite, MOs As List(Of MixOutput))
        If IsNothing(Comp) Then Exit Sub
        Dim Name As String = Comp.Name
        Dim Source As String = Comp.Source
        Dim SourceID As String = Comp.SourceID
        Dim Mill_ID As String = Comp.Mill_ID
        Dim Out As MixOutput
        Dim SQL As String
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        SQL = "DELETE FROM MixOutputs WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, Name)
        AddFarmDBTextParameter(SimComd, Source)
        AddFarmDBTextParameter(SimComd, SourceID)
        AddFarmDBTextParameter(SimComd, Mill_ID)
        SimComd.ExecuteNonQuery()
        SimComd.Dispose()
        ' IsNothing is checked first, so a Nothing list is handled like an empty one instead of
        ' failing on Count.
        If Not IsNothing(MOs) AndAlso MOs.Count > 0 Then
            For i = 0 To MOs.Count - 1
                Out = MOs(i)
                ' The four limits are formatted with the invariant culture, so the decimal point
                ' is always a dot. For example, 0.75 is written as 0.75, whereas a comma-decimal
                ' culture would give 0,75, which SQL would read as two values. InOpt and Visible
                ' are concatenated as True or False.
                SQL = "INSERT INTO MixOutputs (FeedName, Source, SourceID, Mill_ID, OutputName, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOptimizer, Visible)" _
                        & " VALUES (?, ?, ?, ?, ?" _
                        & ", " & Out.SafeMinVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                        & ", " & Out.MinVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                        & ", " & Out.MaxVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                        & ", " & Out.SafeMaxVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                        & ", " & Out.InOpt & ", " & Out.Visible & ")"
                Dim SimComd2 As New OleDbCommand(SQL, Sim_CN)
                ' Only the five text values are parameters. They bind to the five ? markers in
                ' VALUES in this order.
                AddFarmDBTextParameter(SimComd2, Name)
                AddFarmDBTextParameter(SimComd2, Source)
                AddFarmDBTextParameter(SimComd2, SourceID)
                AddFarmDBTextParameter(SimComd2, Mill_ID)
                AddFarmDBTextParameter(SimComd2, Out.Output)
                SimComd2.ExecuteNonQuery()
                SimComd2.Dispose()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Stores one mix output, replacing any existing row for the same composite and OutputName. The
    ''' composite's other outputs are left untouched.
    ''' </summary>
    Public Sub FarmDB_Set_Mix_Output(Comp As clsComposite, MO As MixOutput)
        If IsNothing(Comp) Then Exit Sub
        Dim Name As String = Comp.Name
        Dim Source As String = Comp.Source
        Dim SourceID As String = Comp.SourceID
        Dim Mill_ID As String = Comp.Mill_ID
        Dim SQL As String
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' Including OutputName in the WHERE clause limits the delete to this one output.
        SQL = "DELETE FROM MixOutputs WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? AND OutputName = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, Name)
        AddFarmDBTextParameter(SimComd, Source)
        AddFarmDBTextParameter(SimComd, SourceID)
        AddFarmDBTextParameter(SimComd, Mill_ID)
        AddFarmDBTextParameter(SimComd, MO.Output)
        SimComd.ExecuteNonQuery()
        SimComd.Dispose()
        SQL = "INSERT INTO MixOutputs (FeedName, Source, SourceID, Mill_ID, OutputName, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOptimizer, Visible)" _
                & " VALUES (?, ?, ?, ?, ?" _
                & ", " & MO.SafeMinVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                & ", " & MO.MinVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                & ", " & MO.MaxVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                & ", " & MO.SafeMaxVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                & ", " & MO.InOpt & ", " & MO.Visible & ")"
        Dim SimComd2 As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd2, Name)
        AddFarmDBTextParameter(SimComd2, Source)
        AddFarmDBTextParameter(SimComd2, SourceID)
        AddFarmDBTextParameter(SimComd2, Mill_ID)
        AddFarmDBTextParameter(SimComd2, MO.Output)
        SimComd2.ExecuteNonQuery()
        SimComd2.Dispose()

    End Sub

    ''' <summary>
    ''' Unpacks the MixOutput and passes its fields to the overload below.
    ''' </summary>
    Public Sub FarmDB_Update_Mix_Output(Comp As clsComposite, MO As MixOutput)
        FarmDB_Update_Mix_Output(Comp, MO.Output, MO.SafeMinVal, MO.MinVal, MO.MaxVal, MO.SafeMaxVal, MO.InOpt, MO.Visible)
    End Sub

    ''' <summary>
    ''' Changes the limits and flags of an existing output row in place. Unlike
    ''' FarmDB_Set_Mix_Output it never inserts, so an output with no row stays absent. It does not
    ''' open Sim_CN, so the connection must already be open.
    ''' </summary>
    Public Sub FarmDB_Update_Mix_Output(Comp As clsComposite, OutputName As String, SafeMinVal As Single, MinVal As Single, MaxVal As Single, SafeMaxVal As Single, InOpt As Boolean, Visible As Boolean)
        If IsNothing(Comp) Then Exit Sub
        Dim Name As String = Comp.Name
        Dim Source As String = Comp.Source
        Dim SourceID As String = Comp.SourceID
        Dim Mill_ID As String = Comp.Mill_ID

        ' The values go into the SET clause as invariant-culture text. The only ? markers are the
        ' five in the WHERE clause, and they are bound below in that order.
        Dim SQL As String = "UPDATE MixOutputs SET SafeMinVal = " & SafeMinVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                        & ", MinVal = " & MinVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                        & ", MaxVal = " & MaxVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                        & ", SafeMaxVal = " & SafeMaxVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                        & ", InOptimizer = " & InOpt & ", Visible = " & Visible _
                        & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? AND OutputName = ?"

        Dim SimComd2 As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd2, Name)
        AddFarmDBTextParameter(SimComd2, Source)
        AddFarmDBTextParameter(SimComd2, SourceID)
        AddFarmDBTextParameter(SimComd2, Mill_ID)
        AddFarmDBTextParameter(SimComd2, OutputName)
        SimComd2.ExecuteNonQuery()
        SimComd2.Dispose()


    End Sub


    ''' <summary>
    ''' Updates the Selected flag and the min and max of one feed inside a composite, in
    ''' CompositeFeeds. The row is found by the composite's four key values followed by the feed's
    ''' four key values. The feed's values are looked up from OptMixFC.FeedID through the Get
    ''' helpers.
    ''' </summary>
    Public Sub FarmDB_Set_Mix_Feed_Constraint(Comp As clsComposite, OptMixFC As MixFeedConstraint)
        Dim Name As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        ' These lookups run before the Nothing check on Comp, so they happen even when the method
        ' then exits without writing.
        Dim FeedName As String = GetFeedName(OptMixFC.FeedID)
        Dim FeedSource As String = GetSource(OptMixFC.FeedID)
        Dim FeedSourceID As String = GetSourceID(OptMixFC.FeedID)
        Dim FeedMill_ID As String = GetMill_ID(OptMixFC.FeedID)

        If IsNothing(Comp) Then Exit Sub

        Name = Comp.Name
        Source = Comp.Source
        SourceID = Comp.SourceID
        Mill_ID = Comp.Mill_ID
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        Dim SQL As String = "UPDATE CompositeFeeds SET Selected = " & OptMixFC.Selected _
                    & ", MinVal = " & OptMixFC.MinVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                    & ", MaxVal = " & OptMixFC.MaxVal.ToString(Globalization.CultureInfo.InvariantCulture) _
                    & " WHERE CompositeName = ?" _
                    & " AND Source = ?" _
                    & " AND SourceID = ?" _
                    & " AND Mill_ID = ?" _
                    & " AND FeedName = ?" _
                    & " AND FeedSource = ?" _
                    & " AND FeedSourceID = ?" _
                    & " AND FeedMill_ID = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        ' The eight bindings follow the order of the WHERE clause: composite keys first, then feed
        ' keys.
        AddFarmDBTextParameter(SimComd, Name)
        AddFarmDBTextParameter(SimComd, Source)
        AddFarmDBTextParameter(SimComd, SourceID)
        AddFarmDBTextParameter(SimComd, Mill_ID)
        AddFarmDBTextParameter(SimComd, FeedName)
        AddFarmDBTextParameter(SimComd, FeedSource)
        AddFarmDBTextParameter(SimComd, FeedSourceID)
        AddFarmDBTextParameter(SimComd, FeedMill_ID)
        SimComd.ExecuteNonQuery()
        SimComd.Dispose()


    End Sub


#End Region

#Region "Activity Calculator"
    ''' <summary>
    ''' Stores the calculator type name on the location's row. It does not open Sim_CN, and any
    ''' error from the update is discarded, so the caller is never told whether the value was saved.
    ''' </summary>
    Public Sub FarmDB_Set_Activity_Calculator_Type(LocationName As String, CalcType As String)
        Dim SQL As String = "UPDATE Locations SET ActivityCalculatorType = ? WHERE LocationName = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, CalcType)
        AddFarmDBTextParameter(SimComd, LocationName)
        Try
            SimComd.ExecuteNonQuery()
        Catch ex As Exception
            'Probably just means that the Locations table does not have that field in it.
        End Try
        SimComd.Dispose()
        SimComd = Nothing
    End Sub

    ''' <summary>
    ''' Returns the stored calculator type for a location, or NONE when the location has no row or
    ''' the value cannot be read. If the query cannot run, the failure is raised as an
    ''' ApplicationException with a localized message. If several rows match, the last one read
    ''' wins. Sim_CN must already be open.
    ''' </summary>
    Public Function FarmDB_Get_Activity_Calculator_Type(LocationName As String) As String
        Dim SQL As String = "SELECT ActivityCalculatorType FROM Locations WHERE LocationName = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, LocationName)
        Dim SimDR As OleDbDataReader
        Dim Ret As String
        Try
            SimDR = SimComd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try
        If SimDR.HasRows = True Then
            Do While SimDR.Read()
                Try
                    ' A missing ActivityCalculatorType column, or a value that cannot be turned
                    ' into a String, throws here and selects NONE for this row.
                    Ret = SimDR.Item("ActivityCalculatorType")
                Catch ex As Exception
                    Ret = "NONE" ' Default
                End Try
            Loop
        Else
            Ret = "NONE"
        End If
        SimDR.Close()
        SimComd.Dispose()
        SimDR = Nothing
        SimComd = Nothing
        Return Ret
    End Function

    ''' <summary>
    ''' Writes the default activity settings for every location in Locations. The names are
    ''' collected and the reader is closed before any writing, because each location's defaults run
    ''' their own transactions on Sim_CN. With no locations, nothing is written. Sim_CN must already
    ''' be open when the SELECT runs.
    ''' </summary>
    Public Sub FarmDB_Set_Default_Activity_Settings_For_All_Locations()
        Dim SQL As String
        Dim SimComd As OleDbCommand
        Dim SimDR As OleDbDataReader
        Dim Locs As New List(Of String)
        SQL = "SELECT LocationName FROM Locations"
        SimComd = New OleDbCommand(SQL, Sim_CN)
        Try
            SimDR = SimComd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try
        Do While SimDR.Read
            Locs.Add(SimDR.Item("LocationName"))
        Loop
        SimDR.Close()
        SimComd.Dispose()
        SimDR = Nothing
        SimComd = Nothing
        If Locs.Count > 0 Then
            For indx = 0 To Locs.Count - 1
                FarmDB_Set_Default_Activity_Settings(Locs(indx))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies the default values for each of the seven activity setting groups of one location.
    ''' The tie-stall and free-stall values match the fallbacks used by the matching Get methods, so
    ''' a location with no stored row reads the same values as one given these defaults.
    ''' </summary>
    Public Sub FarmDB_Set_Default_Activity_Settings(LocationName As String)
        FarmDB_Set_Activity_Settings_Tie_Stall(LocationName, 3, 100, 100)
        FarmDB_Set_Activity_Settings_Free_Stall(LocationName, 105, 128, 3, 0.75, 23, 30, 8, 0.91)
        FarmDB_Set_Activity_DryLots_Dairy(LocationName, 91, 46, 3, "Dry", 3, 1.0, 91, 23, 0.91, 200)
        FarmDB_Set_Activity_DryLots_NonDairy(LocationName, 91, 46, 3, "Dry", 200)
        FarmDB_Set_Activity_Pasture_LactDairy(LocationName, 23, 46, 3, 5, "Average", 1, 1.0, 305, 23, 1.22)
        FarmDB_Set_Activity_ContinuousGrazing(LocationName, 4, 25, 3, True, 152, "Low")
        FarmDB_Set_Activity_IntensiveGrazing(LocationName, 23, 46, 3, True, 152, "Average")
    End Sub

    ''' <summary>
    ''' Replaces the tie-stall row for a location with the given hours, width and length. The delete
    ''' and the insert share one transaction, so an error rolls back both and the old row stays.
    ''' Attempts repeat until one succeeds or six have failed: FailCount runs from 0 to 5 inside the
    ''' loop, and the sixth failure makes it 6, which ends the loop. If every attempt fails, a
    ''' message is shown and End stops the whole application. The function therefore only ever
    ''' returns True, as an Object because no return type is declared.
    ''' </summary>
    Public Function FarmDB_Set_Activity_Settings_Tie_Stall(LocationName As String, Hours As Single, Width As Integer, Length As Integer)
        Dim SQL As String
        Dim SimComd As OleDbCommand
        Dim Sim_Trans As OleDbTransaction
        Dim Success As Boolean = False
        Dim FailCount As Integer = 0
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If
        Do While Success = False And FailCount <= 5
            ' A new transaction is begun for each attempt because the previous one was rolled
            ' back.
            Sim_Trans = Sim_CN.BeginTransaction()
            Try
                SQL = "DELETE FROM Activity_TieStall" _
                    & " WHERE LocationName = ?"
                SimComd = New OleDbCommand(SQL, Sim_CN)
                ' OleDb requires every command on a connection with a pending transaction to be
                ' enlisted in it. Without this line, ExecuteNonQuery throws.
                SimComd.Transaction = Sim_Trans
                AddFarmDBTextParameter(SimComd, LocationName)
                SimComd.ExecuteNonQuery()
                SimComd.Dispose()


                ' The numbers are inlined with the invariant culture, so an Hours value of 2.5 is
                ' written as 2.5 in any locale. Only LocationName is a parameter.
                SQL = "INSERT INTO Activity_TieStall(LocationName, Hours, Width, Length)" _
                          & " VALUES (?" _
                          & ", " & Hours.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ", " & Width.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ", " & Length.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ")"
                SimComd = New OleDbCommand(SQL, Sim_CN)
                SimComd.Transaction = Sim_Trans
                AddFarmDBTextParameter(SimComd, LocationName)
                SimComd.ExecuteNonQuery()
                SimComd.Dispose()

                Success = True
            Catch ex As Exception
                ' Undoes whatever part of the delete and insert had already run, so the retry
                ' starts from the original data.
                Sim_Trans.Rollback()
                Success = False
                FailCount += 1
            End Try
        Loop
        If Success = True Then
            ' Sim_Trans here is the transaction of the successful attempt. It is committed only
            ' after the loop ends.
            Sim_Trans.Commit()
        Else
            MsgBox(RM.GetString("Error setting Activity Settings Tie Stall") & "  " & RM.GetString("Please contact JALNENEX for assistance."), MsgBoxStyle.Information, RM.GetString("Update Error"))
            End
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reads a location's tie-stall settings into the ByRef arguments. With no row, or if any
    ''' column fails to read, the three arguments get 3, 100 and 100, the same values
    ''' FarmDB_Set_Default_Activity_Settings writes. If the query cannot run, the error is raised as
    ''' an ApplicationException. Sim_CN must already be open.
    ''' </summary>
    Public Sub FarmDB_Get_Activity_Setting_Tie_Stall(LocationName As String, ByRef Hours As Single, ByRef Width As Integer, ByRef Length As Integer)
        Dim SQL As String = "SELECT * FROM Activity_TieStall WHERE LocationName = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, LocationName)
        Dim SimDR As OleDbDataReader
        Try
            SimDR = SimComd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try
        If SimDR.HasRows = True Then
            Do While SimDR.Read()
                Try
                    Hours = SimDR.Item("Hours")
                    Width = SimDR.Item("Width")
                    Length = SimDR.Item("Length")

                Catch ex As Exception
                    ' A failure on any column resets all three values, including those already
                    ' read from this row, so the outputs never mix stored and default values.
                    Hours = 3.0 ' Default
                    Width = 100 ' Default
                    Length = 100 ' Default
                End Try
            Loop
        Else
            Hours = 3.0
            Width = 100
            Length = 100
        End If
        SimDR.Close()
        SimComd.Dispose()
        SimDR = Nothing
        SimComd = Nothing
    End Sub

    ''' <summary>
    ''' Works like FarmDB_Set_Activity_Settings_Tie_Stall, but for the free-stall row. Each attempt
    ''' runs one delete and one insert inside a transaction, with up to six attempts and End on
    ''' total failure. All eight values are inlined in invariant format, and only LocationName is
    ''' bound.
    ''' </summary>
    Public Function FarmDB_Set_Activity_Settings_Free_Stall(LocationName As String, NumStalls As Integer, NumAnimals As Integer, NumTimesMilking As Integer, HoursPerMilking As Single, ParlorToPenDist As Integer, PenLength As Integer, HoldingAreaLength As Integer, ElevationDiff As Single)
        Dim SQL As String
        Dim SimComd As OleDbCommand
        Dim Sim_Trans As OleDbTransaction
        Dim Success As Boolean = False
        Dim FailCount As Integer = 0
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If
        Do While Success = False And FailCount <= 5
            Sim_Trans = Sim_CN.BeginTransaction()
            Try
                SQL = "DELETE FROM Activity_FreeStall" _
                    & " WHERE LocationName = ?"
                SimComd = New OleDbCommand(SQL, Sim_CN)
                SimComd.Transaction = Sim_Trans
                AddFarmDBTextParameter(SimComd, LocationName)
                SimComd.ExecuteNonQuery()
                SimComd.Dispose()


                SQL = "INSERT INTO Activity_FreeStall(LocationName, NumStalls, NumAnimals, NumTimesMilking, HoursPerMilking, ParlorToPenDist, PenLength, HoldingAreaLength, ElevationDiff)" _
                          & " VALUES (?" _
                          & ", " & NumStalls.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ", " & NumAnimals.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ", " & NumTimesMilking.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ", " & HoursPerMilking.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ", " & ParlorToPenDist.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ", " & PenLength.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ", " & HoldingAreaLength.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ", " & ElevationDiff.ToString(Globalization.CultureInfo.InvariantCulture) _
                          & ")"
                SimComd = New OleDbCommand(SQL, Sim_CN)
                SimComd.Transaction = Sim_Trans
                AddFarmDBTextParameter(SimComd, LocationName)
                SimComd.ExecuteNonQuery()
                SimComd.Dispose()

                Success = True
            Catch ex As Exception
                Sim_Trans.Rollback()
                Success = False
                FailCount += 1
            End Try
        Loop
        If Success = True Then
            Sim_Trans.Commit()
        Else
            MsgBox(RM.GetString("Error setting Activity Settings Free Stall") & "  " & RM.GetString("Please contact JALNENEX for assistance."), MsgBoxStyle.Information, RM.GetString("Update Error"))
            End
        End If

        Return True
    End Function

    ''' <summary>
    ''' The free-stall counterpart of FarmDB_Get_Activity_Setting_Tie_Stall. It fills the eight
    ''' ByRef outputs from the location's row. When there is no row, or a column cannot be read,
    ''' they get 105, 128, 3, 0.75, 23, 30, 8 and 0.91 instead.
    ''' </summary>
    Public Sub FarmDB_Get_Activity_Setting_Free_Stall(LocationName As String, ByRef NumStalls As Integer, ByRef NumAnimals As Integer, ByRef NumTimesMilking As Integer, ByRef HoursPerMilking As Single, ByRef ParlorToPenDist As Integer, ByRef PenLength As Integer, ByRef HoldingAreaLength As Integer, ByRef ElevationDiff As Single)
        Dim SQL As String = "SELECT * FROM Activity_FreeStall WHERE LocationName = ?"
        Dim SimComd As New OleDbCommand(SQL, Sim_CN)
        AddFarmDBTextParameter(SimComd, LocationName)
        Dim SimDR As OleDbDataReader
        Try
            SimDR = SimComd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try
        If SimDR.HasRows = True Then
            Do While SimDR.Read()
                Try
                    NumStalls = SimDR.Item("NumStalls")
                    NumAnimals = SimDR.Item("NumAnimals")
                    NumTimesMilking = SimDR.Item("NumTimesMilking")
                    ' HoursPerMilking and ElevationDiff are Single, while the other outputs are
                    ' Integer. Each stored value is converted to its output's type here, and a
                    ' value that does not convert sends the row to the defaults.
                    HoursPerMilking = SimDR.Item("HoursPerMilking")
                    ParlorToPenDist = SimDR.Item("ParlorToPenDist")
                    PenLength = SimDR.Item("PenLength")
                    HoldingAreaLength = SimDR.Item("HoldingAreaLength")
                    ElevationDiff = SimDR.Item("ElevationDiff")

                Catch ex As Exception
                    ' As in the tie-stall reader, one failing column resets every output, so all
                    ' eight values come from the same source.
                    NumStalls = 105 ' Default
                    NumAnimals = 128 ' Default
                    NumTimesMilking = 3 ' Default
                    HoursPerMilking = 0.75 ' Default
                    ParlorToPenDist = 23 ' Default
                    PenLength = 30 ' Default
                    HoldingAreaLength = 8 ' Default
                    ElevationDiff = 0.91 ' Default
                End Try
            Loop
        Else
            NumStalls = 105
            NumAnimals = 128
            NumTimesMilking = 3
            HoursPerMilking = 0.75
            ParlorToPenDist = 23
            PenLength = 30
            HoldingAreaLength = 8
            ElevationDiff = 0.91

        End If
        SimDR.Close()
        SimComd.Dispose()
        SimDR = Nothing
        SimComd = Nothing
    End Sub

#End Region

End Module

' Stores and loads per-location activity settings in five tables over the shared Sim_CN
' connection, and deletes farm files from disk. The tables cover dry lots for dairy and non-dairy
' cattle, Pasture_LactDairy, continuous grazing and intensive grazing. Each setter replaces the
' location's row inside a transaction with a delete followed by an insert, retries after an
' exception, and ends the whole program if every attempt fails. Each getter reads the row back
' into ByRef arguments and falls back to fixed defaults when the row is missing or unreadable. The
' setters open Sim_CN when it is closed but the getters do not, so a getter called on a closed
' connection fails in ExecuteReader. Option Strict Off matters here because the getters assign the
' reader's Object values straight to typed ByRef arguments.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.IO
Imports ExpTreeLib
Imports JALNENEX.Cattle_Class_Library
Imports System.Configuration
Imports FarPoint.Win.Spread
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Globalization

Partial Module mod_Farm_DB_Functions

#Region "Activity Settings"

    ''' <summary>
    ''' Replaces the dairy dry-lot settings stored for LocationName and returns True boxed as
    ''' Object. The function never reports a failure to its caller, because the program ends first.
    ''' All earlier rows with the same LocationName are deleted in the same transaction, so after
    ''' the commit this call leaves exactly one row for that name.
    ''' </summary>
    Public Function FarmDB_Set_Activity_DryLots_Dairy(ByVal LocationName As String, ByVal LotLength As Integer, ByVal LotWidth As Integer, ByVal ElevationChange As Integer, ByVal LotCondition As String, ByVal NumTimesMilking As Integer, ByVal HoursPerMilking As Single, ByVal ParlorToPenDist As Integer, ByVal HoldingAreaLength As Integer, ByVal ElevationDiff As Single, ByVal NumCattle As Integer) As Object

        Dim sqlString As String
        ' The transaction that both commands join. It is replaced after every failed attempt, so
        ' it always belongs to the attempt currently running.
        Dim OleDbTrans_DryLots As OleDb.OleDbTransaction
        Dim OleDb_Comm As OleDb.OleDbCommand

        Dim bTransSuccessful As Boolean
        ' Counts failed attempts. The loop runs while this is at most 5, so up to six attempts are
        ' made (iTries 0 through 5) before giving up.
        Dim iTries As Integer

        'start with no saved data -- set to false until data is saved.
        bTransSuccessful = False
        iTries = 0

        'Open db connection
        If Sim_CN.State = ConnectionState.Closed Then
            ' Only the setters open Sim_CN, and nothing here closes it again, so later calls reuse
            ' the open connection.
            Sim_CN.Open()
        End If

        'Start transaction
        OleDbTrans_DryLots = Sim_CN.BeginTransaction

        'Loop 'tries to delete and insert 5 times. There can occasionally be a problem with the deletion of existing data.
        'Above command's means that the command will be executed ONCE, and will try the loop command 5 times until data is successfully entered.
        While bTransSuccessful = False And iTries <= 5
            ' The delete and the insert share one Try. An exception in either one rolls both back
            ' in the Catch, so a failed attempt leaves the previous row in place, and the next
            ' pass starts again from the delete on a fresh transaction.
            Try
                'Delete existing data
                sqlString = "DELETE FROM Activity_DryLots_Dairy" & _
                " WHERE LocationName = ?"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                ' A command on a connection with a pending local transaction must be enlisted in
                ' it explicitly; without this line ExecuteNonQuery throws.
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                ' OleDb binds ? placeholders by position, not by the @ name, so the order of the
                ' AddWithValue calls must match the order of the ? marks. A Nothing LocationName
                ' is bound as an empty string, which matches only rows stored with an empty name.
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                ' Numbers are written into the SQL text with the invariant culture, so the decimal
                ' separator is always a period. HoursPerMilking 1.5 becomes 1.5, whereas a comma
                ' culture would give 1,5, which reads as two values and shifts every later column.
                ' Only the two strings go through ? parameters.
                sqlString = "INSERT INTO Activity_DryLots_Dairy(LocationName, LotLength, LotWidth, ElevationChange, LotCondition, NumTimesMilking, HoursPerMilking, ParlorToPenDist, HoldingAreaLength, ElevationDiff, NumCattle)" & _
                     " VALUES (?, " & LotLength.ToString(CultureInfo.InvariantCulture) & ", " & LotWidth.ToString(CultureInfo.InvariantCulture) & ", " & ElevationChange.ToString(CultureInfo.InvariantCulture) & ", ?, " & _
                     NumTimesMilking.ToString(CultureInfo.InvariantCulture) & ", " & HoursPerMilking.ToString(CultureInfo.InvariantCulture) & ", " & ParlorToPenDist.ToString(CultureInfo.InvariantCulture) & ", " & HoldingAreaLength.ToString(CultureInfo.InvariantCulture) & ", " & ElevationDiff.ToString(CultureInfo.InvariantCulture) & ", " & NumCattle.ToString(CultureInfo.InvariantCulture) & ")"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                ' The second parameter fills the second ?, the LotCondition slot after
                ' ElevationChange. Swapping these two lines would store the condition under
                ' LocationName and the name under LotCondition.
                OleDb_Comm.Parameters.AddWithValue("@LotCondition", If(LotCondition, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                'Set status variable to true
                bTransSuccessful = True
            Catch ex As Exception
                'rollback the transaction
                OleDbTrans_DryLots.Rollback()
                'start a new transaction for the next try
                OleDbTrans_DryLots = Sim_CN.BeginTransaction

                'Set transaction to false
                bTransSuccessful = False
                iTries += 1

            End Try
        End While

        'Execute transaction
        If bTransSuccessful = True Then
            ' The delete and the insert become permanent together here; until this commit, neither
            ' of them is.
            OleDbTrans_DryLots.Commit()
        Else
            ' After six failed attempts this message box is shown, and End then terminates the
            ' whole application at once. Callers therefore only ever receive True.
            MsgBox(RM.GetString("Error setting Activity Settings Dry Lots Dairy") & "  " & RM.GetString("Please contact JALNENEX for assistance."), MsgBoxStyle.Information, RM.GetString("Update Error"))
            End
        End If

        'Return
        Return True

    End Function

    ''' <summary>
    ''' Loads the dairy dry-lot settings for LocationName into the ByRef arguments. With several
    ''' matching rows, each row is read in turn and the last one read decides. When there is no row,
    ''' or a column of the last row cannot be converted, every argument gets the same fixed
    ''' defaults.
    ''' </summary>
    Public Sub FarmDB_Get_Activity_Setting_DryLots_Dairy(ByVal LocationName As String, ByRef LotLength As Integer, ByRef LotWidth As Integer, ByRef ElevationChange As Integer, ByRef LotCondition As String, ByRef NumTimesMilking As Integer, ByRef HoursPerMilking As Single, ByRef ParlorToPenDist As Integer, ByRef HoldingAreaLength As Integer, ByRef ElevationDiff As Single, ByRef NumCattle As Integer)

        Dim sqlstring As String

        ' SELECT * lets the columns be read by name below, so their order in the table does not
        ' matter.
        sqlstring = "SELECT * FROM Activity_DryLots_Dairy WHERE LocationName = ?"
        Dim OleCMD As OleDb.OleDbCommand
        OleCMD = New OleDb.OleDbCommand(sqlstring, Sim_CN)
        OleCMD.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))

        Dim dRead As OleDb.OleDbDataReader
        Try
            ' ExecuteReader fails when Sim_CN is closed or the table is missing. That error is
            ' rethrown as ApplicationException, with the RM text and the original message joined
            ' by a colon.
            dRead = OleCMD.ExecuteReader
        Catch x As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & x.Message)
        End Try

        If dRead.HasRows = True Then
            Do While dRead.Read
                Try
                    ' Each assignment relies on late-bound conversion from the column's Object
                    ' value. A DBNull in a numeric column throws here and sends the row to the
                    ' Catch.
                    LotLength = dRead.Item("LotLength")
                    LotWidth = dRead.Item("LotWidth")
                    ElevationChange = dRead.Item("ElevationChange")
                    LotCondition = dRead.Item("LotCondition")
                    NumTimesMilking = dRead.Item("NumTimesMilking")
                    HoursPerMilking = dRead.Item("HoursPerMilking")
                    ParlorToPenDist = dRead.Item("ParlorToPenDist")
                    HoldingAreaLength = dRead.Item("HoldingAreaLength")
                    ElevationDiff = dRead.Item("ElevationDiff")
                    NumCattle = dRead.Item("NumCattle")
                Catch ex As Exception
                    ' The Catch overwrites every argument, including any already read from this
                    ' row, so one row never yields a mix of stored and default values. Keep these
                    ' defaults identical to the Else branch below.
                    LotLength = 91
                    LotWidth = 46
                    ElevationChange = 3
                    LotCondition = "Dry"
                    NumTimesMilking = 3
                    HoursPerMilking = 1
                    ParlorToPenDist = 91
                    HoldingAreaLength = 23
                    ElevationDiff = 0.91
                    NumCattle = 200
                End Try
            Loop
        Else
            'defualts being returned
            LotLength = 91
            LotWidth = 46
            ElevationChange = 3
            LotCondition = "Dry"
            NumTimesMilking = 3
            HoursPerMilking = 1
            ParlorToPenDist = 91
            HoldingAreaLength = 23
            ElevationDiff = 0.91
            NumCattle = 200
        End If

        ' Reached only when ExecuteReader succeeded; the ApplicationException above leaves the
        ' method before these lines.
        dRead.Close()
        OleCMD.Dispose()
        dRead = Nothing
        OleCMD = Nothing

    End Sub


    ''' <summary>
    ''' Uses the same delete, insert and retry sequence as the dairy dry-lot setter, but for the
    ''' smaller non-dairy column set. Besides LocationName, only LotCondition is passed as a
    ''' parameter.
    ''' </summary>
    Public Function FarmDB_Set_Activity_DryLots_NonDairy(ByVal LocationName As String, ByVal LotLength As Integer, ByVal LotWidth As Integer, ByVal ElevationChange As Integer, ByVal LotCondition As String, ByVal NumCattle As Integer) As Object

        Dim sqlString As String
        Dim OleDbTrans_DryLots As OleDb.OleDbTransaction
        Dim OleDb_Comm As OleDb.OleDbCommand

        Dim bTransSuccessful As Boolean
        Dim iTries As Integer

        'start with no saved data -- set to false until data is saved.
        bTransSuccessful = False
        iTries = 0

        'Open db connection
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        'Start transaction
        OleDbTrans_DryLots = Sim_CN.BeginTransaction

        'Loop 'tries to delete and insert 5 times. There can occasionally be a problem with the deletion of existing data.
        'Above command's means that the command will be executed ONCE, and will try the loop command 5 times until data is successfully entered.
        While bTransSuccessful = False And iTries <= 5
            Try
                'Delete existing data
                sqlString = "DELETE FROM Activity_DryLots_NonDairy" & _
                " WHERE LocationName = ?"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                ' The placeholders are LocationName first and LotCondition fifth, and the
                ' parameters added below follow that order. For LotLength 91, LotWidth 46,
                ' ElevationChange 3 and NumCattle 200, the text reads VALUES (?, 91, 46, 3, ?,
                ' 200).
                sqlString = "INSERT INTO Activity_DryLots_NonDairy(LocationName, LotLength, LotWidth, ElevationChange, LotCondition, NumCattle)" & _
                     " VALUES (?, " & LotLength.ToString(CultureInfo.InvariantCulture) & ", " & LotWidth.ToString(CultureInfo.InvariantCulture) & ", " & ElevationChange.ToString(CultureInfo.InvariantCulture) & ", ?, " & _
                     NumCattle.ToString(CultureInfo.InvariantCulture) & ")"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                OleDb_Comm.Parameters.AddWithValue("@LotCondition", If(LotCondition, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                'Set status variable to true
                bTransSuccessful = True
            Catch ex As Exception
                'rollback the transaction
                OleDbTrans_DryLots.Rollback()
                'start a new transaction for the next try
                OleDbTrans_DryLots = Sim_CN.BeginTransaction

                'Set transaction to false
                bTransSuccessful = False
                iTries += 1

            End Try
        End While

        'Execute transaction
        If bTransSuccessful = True Then
            OleDbTrans_DryLots.Commit()
        Else
            MsgBox(RM.GetString("Error setting Activity Settings Dry Lots Dairy") & "  " & RM.GetString("Please contact JALNENEX for assistance."), MsgBoxStyle.Information, RM.GetString("Update Error"))
            End
        End If

        'Return
        Return True

    End Function


    ''' <summary>
    ''' Reads the non-dairy dry-lot row for LocationName. Its defaults match the dairy getter for
    ''' the shared fields (91, 46, 3, Dry, 200), and a missing or unreadable row returns all of
    ''' them.
    ''' </summary>
    Public Sub FarmDB_Get_Activity_Setting_DryLots_NonDairy(ByVal LocationName As String, ByRef LotLength As Integer, ByRef LotWidth As Integer, ByRef ElevationChange As Integer, ByRef LotCondition As String, ByRef NumCattle As Integer)

        Dim sqlstring As String

        sqlstring = "SELECT * FROM Activity_DryLots_NonDairy WHERE LocationName = ?"
        Dim OleCMD As OleDb.OleDbCommand
        OleCMD = New OleDb.OleDbCommand(sqlstring, Sim_CN)
        OleCMD.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))

        Dim dRead As OleDb.OleDbDataReader
        Try
            dRead = OleCMD.ExecuteReader
        Catch x As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & x.Message)
        End Try


        ' HasRows separates a location with no stored row from one that has rows; only the latter
        ' go through the per-row Try.
        If dRead.HasRows = True Then
            Do While dRead.Read
                Try
                    LotLength = dRead.Item("LotLength")
                    LotWidth = dRead.Item("LotWidth")
                    ElevationChange = dRead.Item("ElevationChange")
                    LotCondition = dRead.Item("LotCondition")
                    NumCattle = dRead.Item("NumCattle")
                Catch ex As Exception
                    LotLength = 91
                    LotWidth = 46
                    ElevationChange = 3
                    LotCondition = "Dry"
                    NumCattle = 200
                End Try
            Loop
        Else
            'defaults being returned
            LotLength = 91
            LotWidth = 46
            ElevationChange = 3
            LotCondition = "Dry"
            NumCattle = 200
        End If

        dRead.Close()
        OleCMD.Dispose()
        dRead = Nothing
        OleCMD = Nothing

    End Sub

    ''' <summary>
    ''' Replaces the Pasture_LactDairy row for LocationName using the same delete, insert and retry
    ''' pattern. Unlike the dry-lot tables, this one stores no cattle count.
    ''' </summary>
    Public Function FarmDB_Set_Activity_Pasture_LactDairy(ByVal LocationName As String, ByVal PaddockLength As Integer, ByVal PaddockWidth As Integer, ByVal PaddockElevationChange As Integer, ByVal LanewaysElevationChange As Integer, ByVal ForageAvailability As String, ByVal NumTimesMilking As Integer, ByVal HoursPerMilking As Single, ByVal ParlorToPaddockDist As Integer, ByVal HoldingAreaLength As Integer, ByVal HoldingAreaElevationDiff As Single) As Object

        Dim sqlString As String
        Dim OleDbTrans_DryLots As OleDb.OleDbTransaction
        Dim OleDb_Comm As OleDb.OleDbCommand

        Dim bTransSuccessful As Boolean
        Dim iTries As Integer

        'start with no saved data -- set to false until data is saved.
        bTransSuccessful = False
        iTries = 0

        'Open db connection
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        'Start transaction
        OleDbTrans_DryLots = Sim_CN.BeginTransaction

        'Loop 'tries to delete and insert 5 times. There can occasionally be a problem with the deletion of existing data.
        'Above command's means that the command will be executed ONCE, and will try the loop command 5 times until data is successfully entered.
        While bTransSuccessful = False And iTries <= 5
            Try
                'Delete existing data
                sqlString = "DELETE FROM Activity_Pasture_LactDairy" & _
                " WHERE LocationName = ?"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                ' Two values arrive through ? parameters: LocationName first and
                ' ForageAvailability sixth, after the two elevation changes. The Single values
                ' HoursPerMilking and HoldingAreaElevationDiff rely on invariant formatting to
                ' keep a period as the decimal separator.
                sqlString = "INSERT INTO Activity_Pasture_LactDairy(LocationName, PaddockLength, PaddockWidth, PaddockElevationChange, LanewaysElevationChange, ForageAvailability, NumTimesMilking, HoursPerMilking, ParlorToPaddockDist, HoldingAreaLength, HoldingAreaElevationDiff)" & _
                     " VALUES (?, " & PaddockLength.ToString(CultureInfo.InvariantCulture) & ", " & PaddockWidth.ToString(CultureInfo.InvariantCulture) & ", " & PaddockElevationChange.ToString(CultureInfo.InvariantCulture) & ", " & LanewaysElevationChange.ToString(CultureInfo.InvariantCulture) & ", ?, " & _
                     NumTimesMilking.ToString(CultureInfo.InvariantCulture) & ", " & HoursPerMilking.ToString(CultureInfo.InvariantCulture) & ", " & ParlorToPaddockDist.ToString(CultureInfo.InvariantCulture) & ", " & HoldingAreaLength.ToString(CultureInfo.InvariantCulture) & ", " & HoldingAreaElevationDiff.ToString(CultureInfo.InvariantCulture) & ")"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                ' Added second because ForageAvailability is the second ? in the VALUES list.
                OleDb_Comm.Parameters.AddWithValue("@ForageAvailability", If(ForageAvailability, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                'Set status variable to true
                bTransSuccessful = True
            Catch ex As Exception
                'rollback the transaction
                OleDbTrans_DryLots.Rollback()
                'start a new transaction for the next try
                OleDbTrans_DryLots = Sim_CN.BeginTransaction

                'Set transaction to false
                bTransSuccessful = False
                iTries += 1

            End Try
        End While

        'Execute transaction
        If bTransSuccessful = True Then
            OleDbTrans_DryLots.Commit()
        Else
            MsgBox(RM.GetString("Error setting Activity Settings Pasture Lact Dairy") & "  " & RM.GetString("Please contact JALNENEX for assistance."), MsgBoxStyle.Information, RM.GetString("Update Error"))
            End
        End If

        'Return
        Return True

    End Function

    ''' <summary>
    ''' Loads the Activity_Pasture_LactDairy row for LocationName. Defaults apply both when there is
    ''' no row and when a row fails to convert, so the Catch and Else lists must stay the same.
    ''' </summary>
    Public Sub FarmDB_Get_Activity_Setting_Pasture_LactDairy(ByVal LocationName As String, ByRef PaddockLength As Integer, ByRef PaddockWidth As Integer, ByRef PaddockElevationChange As Integer, ByRef LanewaysElevationChange As Integer, ByRef ForageAvailability As String, ByRef NumTimesMilking As Integer, ByRef HoursPerMilking As Single, ByRef ParlorToPaddockDist As Integer, ByRef HoldingAreaLength As Integer, ByRef HoldingAreaElevationDiff As Single)

        Dim sqlstring As String

        sqlstring = "SELECT * FROM Activity_Pasture_LactDairy WHERE LocationName = ?"
        Dim OleCMD As OleDb.OleDbCommand
        OleCMD = New OleDb.OleDbCommand(sqlstring, Sim_CN)
        OleCMD.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))

        Dim dRead As OleDb.OleDbDataReader

        Try
            dRead = OleCMD.ExecuteReader
        Catch x As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & x.Message)
        End Try

        If dRead.HasRows = True Then
            Do While dRead.Read
                Try
                    PaddockLength = dRead.Item("PaddockLength")
                    PaddockWidth = dRead.Item("PaddockWidth")
                    PaddockElevationChange = dRead.Item("PaddockElevationChange")
                    LanewaysElevationChange = dRead.Item("LanewaysElevationChange")
                    ForageAvailability = dRead.Item("ForageAvailability")
                    NumTimesMilking = dRead.Item("NumTimesMilking")
                    HoursPerMilking = dRead.Item("HoursPerMilking")
                    ParlorToPaddockDist = dRead.Item("ParlorToPaddockDist")
                    HoldingAreaLength = dRead.Item("HoldingAreaLength")
                    ' HoldingAreaElevationDiff is a Single, so a Double column value is narrowed
                    ' on assignment.
                    HoldingAreaElevationDiff = dRead.Item("HoldingAreaElevationDiff")
                Catch ex As Exception
                    PaddockLength = 23
                    PaddockWidth = 46
                    PaddockElevationChange = 3
                    LanewaysElevationChange = 5
                    ForageAvailability = "Average"
                    ' NumTimesMilking defaults to 1 in this table but to 3 in the dairy dry-lot
                    ' getter; each table keeps its own defaults.
                    NumTimesMilking = 1
                    HoursPerMilking = 1
                    ParlorToPaddockDist = 305
                    HoldingAreaLength = 23
                    HoldingAreaElevationDiff = 1.22
                End Try
            Loop
        Else
            'defaults being returned
            PaddockLength = 23
            PaddockWidth = 46
            PaddockElevationChange = 3
            LanewaysElevationChange = 5
            ForageAvailability = "Average"
            NumTimesMilking = 1
            HoursPerMilking = 1
            ParlorToPaddockDist = 305
            HoldingAreaLength = 23
            HoldingAreaElevationDiff = 1.22
        End If

        dRead.Close()
        OleCMD.Dispose()
        dRead = Nothing
        OleCMD = Nothing

    End Sub

    ''' <summary>
    ''' Stores paddock area, cattle count, elevation change, water access, distance to water and
    ''' forage for LocationName. DistanceToWater is taken as an Integer here, but the matching
    ''' getter returns it as a String.
    ''' </summary>
    Public Function FarmDB_Set_Activity_ContinuousGrazing(ByVal LocationName As String, ByVal PaddockArea As Integer, ByVal NumCattle As Integer, ByVal PaddockElevationChange As Integer, ByVal WaterInPaddock As Boolean, ByVal DistanceToWater As Integer, ByVal ForageAvailability As String) As Object

        Dim sqlString As String
        Dim OleDbTrans_DryLots As OleDb.OleDbTransaction
        Dim OleDb_Comm As OleDb.OleDbCommand

        Dim bTransSuccessful As Boolean
        Dim iTries As Integer

        'start with no saved data -- set to false until data is saved.
        bTransSuccessful = False
        iTries = 0

        'Open db connection
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        'Start transaction
        OleDbTrans_DryLots = Sim_CN.BeginTransaction

        'Loop 'tries to delete and insert 5 times. There can occasionally be a problem with the deletion of existing data.
        'Above command's means that the command will be executed ONCE, and will try the loop command 5 times until data is successfully entered.
        While bTransSuccessful = False And iTries <= 5
            Try
                'Delete existing data
                sqlString = "DELETE FROM Activity_ContinuousGrazing" & _
                " WHERE LocationName = ?"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                ' WaterInPaddock.ToString gives the word True or False, placed unquoted in the SQL
                ' text. ForageAvailability fills the last ?. With the getter's defaults, the text
                ' reads VALUES (?, 4, 25, 3, True, 152, ?).
                sqlString = "INSERT INTO Activity_ContinuousGrazing(LocationName, PaddockArea, NumCattle, PaddockElevationChange, WaterInPaddock, DistanceToWater, ForageAvailability)" & _
                     " VALUES (?, " & PaddockArea.ToString(CultureInfo.InvariantCulture) & ", " & NumCattle.ToString(CultureInfo.InvariantCulture) & ", " & PaddockElevationChange.ToString(CultureInfo.InvariantCulture) & ", " & WaterInPaddock.ToString(CultureInfo.InvariantCulture) & ", " & DistanceToWater.ToString(CultureInfo.InvariantCulture) & ", ?)"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                OleDb_Comm.Parameters.AddWithValue("@ForageAvailability", If(ForageAvailability, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                'Set status variable to true
                bTransSuccessful = True
            Catch ex As Exception
                'rollback the transaction
                OleDbTrans_DryLots.Rollback()
                'start a new transaction for the next try
                OleDbTrans_DryLots = Sim_CN.BeginTransaction

                'Set transaction to false
                bTransSuccessful = False
                iTries += 1

            End Try
        End While

        'Execute transaction
        If bTransSuccessful = True Then
            OleDbTrans_DryLots.Commit()
        Else
            MsgBox(RM.GetString("Error setting Activity Settings Continuous Grazing") & "  " & RM.GetString("Please contact JALNENEX for assistance."), MsgBoxStyle.Information, RM.GetString("Update Error"))
            End
        End If

        'Return
        Return True

    End Function

    ''' <summary>
    ''' Reads the continuous grazing row for LocationName. DistanceToWater comes back as text even
    ''' though the setter takes it as an Integer, so callers must convert it before using it as a
    ''' number.
    ''' </summary>
    Public Sub FarmDB_Get_Activity_Setting_ContinuousGrazing(ByVal LocationName As String, ByRef PaddockArea As Integer, ByRef NumCattle As Integer, ByRef PaddockElevationChange As Integer, ByRef WaterInPaddock As Boolean, ByRef DistanceToWater As String, ByRef ForageAvailability As String)

        Dim sqlstring As String

        sqlstring = "SELECT * FROM Activity_ContinuousGrazing WHERE LocationName = ?"
        Dim OleCMD As OleDb.OleDbCommand
        OleCMD = New OleDb.OleDbCommand(sqlstring, Sim_CN)
        OleCMD.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))

        Dim dRead As OleDb.OleDbDataReader
        Try
            dRead = OleCMD.ExecuteReader
        Catch x As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & x.Message)
        End Try

        If dRead.HasRows = True Then
            Do While dRead.Read
                Try
                    PaddockArea = dRead.Item("PaddockArea")
                    NumCattle = dRead.Item("NumCattle")
                    PaddockElevationChange = dRead.Item("PaddockElevationChange")
                    ' Converts the stored value to Boolean; a DBNull throws and sends the row to
                    ' the defaults.
                    WaterInPaddock = dRead.Item("WaterInPaddock")
                    ' The value is rounded to Integer by CInt before becoming text, so a stored
                    ' 152.6 is returned as "153".
                    DistanceToWater = CStr(CInt(dRead.Item("DistanceToWater")))
                    ForageAvailability = dRead.Item("ForageAvailability")
                Catch ex As Exception
                    PaddockArea = 4
                    NumCattle = 25
                    PaddockElevationChange = 3
                    WaterInPaddock = True
                    ' The Integer literal 152 is converted to the String "152" because Option
                    ' Strict is off.
                    DistanceToWater = 152
                    ForageAvailability = "Low"
                End Try
            Loop
        Else
            'defualts being returned
            PaddockArea = 4
            NumCattle = 25
            PaddockElevationChange = 3
            WaterInPaddock = True
            DistanceToWater = 152
            ForageAvailability = "Low"
        End If

        dRead.Close()
        OleCMD.Dispose()
        dRead = Nothing
        OleCMD = Nothing

    End Sub

    ''' <summary>
    ''' Works like the continuous grazing setter, but the paddock is given as a length and a width
    ''' instead of an area, and there is no cattle count.
    ''' </summary>
    Public Function FarmDB_Set_Activity_IntensiveGrazing(ByVal LocationName As String, ByVal PaddockLength As Integer, ByVal PaddockWidth As Integer, ByVal PaddockElevationChange As Integer, ByVal WaterInPaddock As Boolean, ByVal DistanceToWater As Integer, ByVal ForageAvailability As String) As Object

        Dim sqlString As String
        Dim OleDbTrans_DryLots As OleDb.OleDbTransaction
        Dim OleDb_Comm As OleDb.OleDbCommand

        Dim bTransSuccessful As Boolean
        Dim iTries As Integer

        'start with no saved data -- set to false until data is saved.
        bTransSuccessful = False
        iTries = 0

        'Open db connection
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        'Start transaction
        OleDbTrans_DryLots = Sim_CN.BeginTransaction

        'Loop 'tries to delete and insert 5 times. There can occasionally be a problem with the deletion of existing data.
        'Above command's means that the command will be executed ONCE, and will try the loop command 5 times until data is successfully entered.
        While bTransSuccessful = False And iTries <= 5
            Try
                'Delete existing data
                sqlString = "DELETE FROM Activity_IntensiveGrazing" & _
                " WHERE LocationName = ?"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                ' With the getter's defaults this produces VALUES (?, 23, 46, 3, True, 152, ?).
                ' LocationName and ForageAvailability fill the first and last ? in that order.
                sqlString = "INSERT INTO Activity_IntensiveGrazing(LocationName, PaddockLength, PaddockWidth, PaddockElevationChange, WaterInPaddock, DistanceToWater, ForageAvailability)" & _
                     " VALUES (?, " & PaddockLength.ToString(CultureInfo.InvariantCulture) & ", " & PaddockWidth.ToString(CultureInfo.InvariantCulture) & ", " & PaddockElevationChange.ToString(CultureInfo.InvariantCulture) & ", " & WaterInPaddock.ToString(CultureInfo.InvariantCulture) & ", " & DistanceToWater.ToString(CultureInfo.InvariantCulture) & ", ?)"
                OleDb_Comm = New OleDb.OleDbCommand(sqlString, Sim_CN)
                OleDb_Comm.Transaction = OleDbTrans_DryLots
                OleDb_Comm.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                OleDb_Comm.Parameters.AddWithValue("@ForageAvailability", If(ForageAvailability, String.Empty))
                OleDb_Comm.ExecuteNonQuery()
                OleDb_Comm.Dispose()

                'Set status variable to true
                bTransSuccessful = True
            Catch ex As Exception
                'rollback the transaction
                OleDbTrans_DryLots.Rollback()
                'start a new transaction for the next try
                OleDbTrans_DryLots = Sim_CN.BeginTransaction

                'Set transaction to false
                bTransSuccessful = False
                iTries += 1

            End Try
        End While

        'Execute transaction
        If bTransSuccessful = True Then
            OleDbTrans_DryLots.Commit()
        Else
            MsgBox(RM.GetString("Error setting Activity Settings Intensive Grazing") & "  " & RM.GetString("Please contact JALNENEX for assistance."), MsgBoxStyle.Information, RM.GetString("Update Error"))
            End
        End If

        'Return
        Return True

    End Function

    ''' <summary>
    ''' Mirrors the continuous grazing getter, including DistanceToWater returned as rounded text.
    ''' Its defaults describe a 23 by 46 paddock with WaterInPaddock True and Low forage.
    ''' </summary>
    Public Sub FarmDB_Get_Activity_Setting_IntensiveGrazing(ByVal LocationName As String, ByRef PaddockLength As Integer, ByRef PaddockWidth As Integer, ByRef PaddockElevationChange As Integer, ByRef WaterInPaddock As Boolean, ByRef DistanceToWater As String, ByRef ForageAvailability As String)

        Dim sqlstring As String

        sqlstring = "SELECT * FROM Activity_IntensiveGrazing WHERE LocationName = ?"
        Dim OleCMD As OleDb.OleDbCommand
        OleCMD = New OleDb.OleDbCommand(sqlstring, Sim_CN)
        OleCMD.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))

        Dim dRead As OleDb.OleDbDataReader
        Try
            dRead = OleCMD.ExecuteReader
        Catch x As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & x.Message)
        End Try

        If dRead.HasRows = True Then
            Do While dRead.Read
                Try
                    PaddockLength = dRead.Item("PaddockLength")
                    PaddockWidth = dRead.Item("PaddockWidth")
                    PaddockElevationChange = dRead.Item("PaddockElevationChange")
                    WaterInPaddock = dRead.Item("WaterInPaddock")
                    ' Same Integer-then-String conversion as the continuous grazing getter, so
                    ' fractional distances are rounded.
                    DistanceToWater = CStr(CInt(dRead.Item("DistanceToWater")))
                    ForageAvailability = dRead.Item("ForageAvailability")
                Catch ex As Exception
                    PaddockLength = 23
                    PaddockWidth = 46
                    PaddockElevationChange = 3
                    WaterInPaddock = True
                    DistanceToWater = 152
                    ForageAvailability = "Low"
                End Try
            Loop
        Else
            'defualts being returned
            PaddockLength = 23
            PaddockWidth = 46
            PaddockElevationChange = 3
            WaterInPaddock = True
            DistanceToWater = 152
            ForageAvailability = "Low"
        End If

        dRead.Close()
        OleCMD.Dispose()
        dRead = Nothing
        OleCMD = Nothing

    End Sub
#End Region

    ''' <summary>
    ''' Prepares text for use between single quotes in a SQL string by doubling each quote, so
    ''' O'Brien becomes O''Brien and the literal does not end early.
    ''' </summary>
    Public Function PrepStr(ByVal strText As String) As String

        ' In Visual Basic, a String compared with = Nothing is also True for an empty string. So
        ' both Nothing and "" become String.Empty, and the Replace below never runs on Nothing.
        If strText = Nothing Then
            strText = String.Empty
        End If

        ' convert single quotes to double single quotes
        strText = strText.Replace("'", "''")

        Return strText

    End Function

    '***Delete a File***
    'Delete files in the Current Farms folder. Should only have files with .jalnenex_cattle_pro extension.
    Public Sub Delete_Farm(ByVal FarmName As String)

        Dim filelocation As String

        ' Replace removes every occurrence of the extension, even in the middle of the name, and
        ' then exactly one is appended. So "North" and "North.jalnenex_cattle_pro" name the same
        ' file. A Nothing FarmName throws here.
        FarmName = FarmName.Replace(".jalnenex_cattle_pro", "")
        ' With FarmName "North", the path is the current farms folder, a backslash, then
        ' North.jalnenex_cattle_pro.
        filelocation = Current_Farms_Folder_Path & "\" & FarmName & ".jalnenex_cattle_pro"

        ' A missing file is ignored, so deleting the same farm twice does nothing the second time.
        ' Errors from File.Delete itself, such as a file held open by another process, still reach
        ' the caller.
        If File.Exists(filelocation) Then

            File.Delete(filelocation)

        Else

            'do nothing

        End If

    End Sub

    ' Deletes a backup farm from wherever you specify
    Public Sub Delete_Backup_Farm(ByVal FarmPathName As String)

        ' FarmPathName is used as a full path, with no folder or extension added. File.Exists
        ' returns False for Nothing, an empty string or an invalid path, so such input does
        ' nothing.
        If File.Exists(FarmPathName) Then

            File.Delete(FarmPathName)

        Else

            'do nothing

        End If

    End Sub


End Module

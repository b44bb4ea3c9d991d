' Creates and fills a password-protected Access settings database that holds user defaults for
' cattle inputs, recipe outputs and optimizer settings. Create_User_Settings_DB makes an empty Jet
' file through ADOX and then hands off to Create_User_Settings_Tables, which builds the three
' tables. The tables must exist before Save_User_Settings rewrites each one from in-memory
' settings by deleting all its rows and inserting fresh ones. Each save method opens its own OleDb
' connection and closes it in a Finally, but a failure to open ends the program after a message.
' Numbers are written into the SQL text, while strings go through positional ? markers, so
' parameters must be added in marker order.
#Region "Imports"
Imports JALNENEX.Cattle.LibraryMethods
Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports System.Reflection
Imports System.Globalization.CultureInfo
#End Region

    ' Database Constants
Partial Module mod_DatabaseFunctions
    Public Const CurrentFeedbankFileVersion As Integer = 16

    ''' <summary>
    ''' Builds the file from DB_Provider and the settings password, then creates its tables; the
    ''' file path must not be open elsewhere while the catalog writes it.
    ''' </summary>
    Public Sub Create_User_Settings_DB(ByVal FilePathName As String)

        'Create Settings Access DB
        Dim Cat As ADOX.Catalog = New ADOX.Catalog()

        ' Engine Type=5 asks Jet for the Access 2000 (Jet 4.0) file format.
        Cat.Create(DB_Provider & "Data Source=" & FilePathName & "; Jet OLEDB:Engine Type=5; Jet OLEDB:Database Password=" & SettingsDBsPwd)

        ' Forcing a collection and waiting for finalizers lets the ADOX catalog's COM objects
        ' release the new file before Create_User_Settings_Tables opens it over a separate OleDb
        ' connection.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()

        'Create Tables
        Create_User_Settings_Tables(FilePathName)

    End Sub

    ''' <summary>
    ''' Does nothing when the file is missing. The three CREATE TABLE statements run in order on one
    ''' connection, and the first that fails throws an ApplicationException naming its table, so
    ''' later tables are not created.
    ''' </summary>
    Public Sub Create_User_Settings_Tables(ByVal Location As String)
        Dim TS As String, XR As String, SR As String
        If IO.File.Exists(Location) Then
            Dim strConn As String
            strConn = DB_Provider & "Data Source=" & Location & "; Jet OLEDB:Database Password=" & SettingsDBsPwd
            Dim set_Cnn As New System.Data.OleDb.OleDbConnection(strConn)
            Dim set_cmd As New System.Data.OleDb.OleDbCommand

            'Create CattleInputs Defaults Table statement

            TS = "CREATE TABLE CattleInputs_Defaults(AnimalType STRING, SolutionLevel STRING, Age SINGLE, DaysPreg INTEGER,"
            ' These columns must match the INSERT column list in SaveATDefaults; STRING becomes a
            ' text column and BIT a Yes/No column in Jet.
            TS = TS & " DaysSinceCalving INTEGER, CalvingInterval INTEGER, CBW SINGLE, AOFC SINGLE, MilkProduction SINGLE,"
            TS = TS & " MilkFat SINGLE, MilkProtein SINGLE, MilkLactose SINGLE, RelativeMilkProduction INTEGER, BCS5 SINGLE, BCS9 SINGLE, Target_BCS9 SINGLE, Target_BCS5 SINGLE, DaysToReachTargetBCS INTEGER,"
            TS = TS & " BreedType STRING, BreedingSystem STRING, Breed_1 STRING, Breed_2 STRING, Breed_3 STRING, Additive STRING, HairDepth SINGLE,"
            TS = TS & " CoatCondition STRING, Panting STRING, ScaleWeight BIT,"
            TS = TS & " HowToComputeGain STRING, MeanSBW SINGLE, MeanFBW SINGLE, MatureSBW SINGLE, MatureFBW SINGLE, PeriodInSBW SINGLE,"
            TS = TS & " PeriodOutSBW SINGLE, PeriodInFBW SINGLE, PeriodOutFBW SINGLE, FinalSBW SINGLE, FinalFBW SINGLE, DaysInPeriod INTEGER,"
            TS = TS & " ADG SINGLE, FinalBodyFat SINGLE)"

            'Creating RecipeOutput Table
            XR = "CREATE TABLE RecipeOutputs(OutputName STRING, SafeMinVal SINGLE, MinVal SINGLE, MaxVal SINGLE, SafeMaxVal SINGLE, InOptimizer BIT, Visible BIT)"

            'Create Optimizer Settings Table statement
            SR = "CREATE TABLE OptimizerSettings(OptType STRING, SearchType STRING, NumSolutions INTEGER, PenaltyFunction STRING, PopulationSize INTEGER,"
            ' OptimizerSettings is meant to hold one row, written by SaveDefaultOptimizerSettings.
            SR = SR & " MutationRate SINGLE, PenaltyFunctionC1 INTEGER, PenaltyFunctionC2 INTEGER, ResultsInDM BIT)"

            Try
                set_Cnn.Open()
            Catch ex As Exception
                ' The End statement stops the whole application at once, so the Finally below that
                ' closes the connection is never reached on this path.
                MsgBox(RM.GetString("Error") & ": " & ex.Message)
                End
            End Try

            Try
            With set_cmd
                .Connection = set_Cnn
                ' Each statement has its own handler so the message says which table could not be
                ' created; the underlying exception is not attached to it.
                Try
                    .CommandText = TS
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException("Error creating CattleInputs_Defaults table.")
                End Try
                Try
                    .CommandText = XR
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException("Error creating RecipeOutputs table.")
                End Try
                Try
                    .CommandText = SR
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException("Error creating OptimizerSettings table.")
                End Try
            End With

            Finally
                ' Runs whether or not a CREATE failed, so the file is not left open after an
                ' exception.
                set_Cnn.Close()
            End Try
        End If
    End Sub

    Public Sub Save_User_Settings(ByVal FilePathName As String)

        ' Each of the three saves opens and closes its own connection; an exception in one stops
        ' the saves after it.
        SaveATDefaults(FilePathName)

        SaveDefaultRecipeOutputs(FilePathName)

        SaveDefaultOptimizerSettings(FilePathName)

    End Sub

    ''' <summary>
    ''' Replaces every row of CattleInputs_Defaults with one row per value in
    ''' ProgramSettings.CattleInputsDefaults; the dictionary keys themselves are not stored.
    ''' </summary>
    Public Sub SaveATDefaults(ByVal FilePathName As String)

        Dim sql As String

        Dim strConn As String
        strConn = DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & SettingsDBsPwd
        Dim set_Cnn As New System.Data.OleDb.OleDbConnection(strConn)
        Dim set_cmd As New System.Data.OleDb.OleDbCommand
        Try
            set_cmd.Connection = set_Cnn
        Catch ex As Exception
            MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End
        End Try

        Try
            set_Cnn.Open()
        Catch ex As Exception
            MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End
        End Try


        'Remove all rows from table
        Try
        ' Nothing wraps the delete and the inserts in a transaction, so if an insert fails the
        ' rows already deleted are not restored, and the exception propagates after the connection
        ' closes.
        set_cmd.CommandText = "DELETE * FROM CattleInputs_Defaults"
        set_cmd.ExecuteNonQuery()

        'Create update/switch table cmd
        For Each ID As clsCattleInputsDefaults In ProgramSettings.CattleInputsDefaults.Values()

            sql = "INSERT INTO CattleInputs_Defaults (AnimalType, SolutionLevel, Age, DaysPreg, DaysSinceCalving, CalvingInterval, CBW, AOFC, MilkProduction, MilkFat, MilkProtein, MilkLactose, RelativeMilkProduction, BCS5, BCS9, Target_BCS9, Target_BCS5, DaysToReachTargetBCS, BreedType, BreedingSystem, Breed_1, Breed_2, Breed_3, Additive, HairDepth, CoatCondition, Panting, ScaleWeight, HowToComputeGain, MeanSBW, MeanFBW, MatureSBW, MatureFBW, PeriodInSBW, PeriodOutSBW, PeriodInFBW, PeriodOutFBW, FinalSBW, FinalFBW, DaysInPeriod, ADG, FinalBodyFat) VALUES ("
            ' Numbers are formatted with the invariant culture so decimals always use a point: an
            ' Age of 2.5 becomes "2.5", whereas under a comma-decimal culture "2,5" would read as
            ' two values and shift every later column.
            sql = sql & "?, ?, " & ID.Age.ToString(InvariantCulture) & ", " & ID.DaysPreg.ToString(InvariantCulture) & ", " & ID.DaysSinceCalving.ToString(InvariantCulture) & ", " & ID.CalvingInterval.ToString(InvariantCulture) & ", " & ID.CBW.ToString(InvariantCulture) & ", " & ID.AOFC.ToString(InvariantCulture) & ", " & ID.MilkProduction.ToString(InvariantCulture) & ", "
            sql = sql & ID.MilkFat.ToString(InvariantCulture) & ", " & ID.MilkProtein.ToString(InvariantCulture) & ", " & ID.MilkLactose.ToString(InvariantCulture) & ", " & ID.RelativeMilkProduction.ToString(InvariantCulture) & ", " & ID.BCS5.ToString(InvariantCulture) & ", " & ID.BCS9.ToString(InvariantCulture) & ", " & ID.Target_BCS9.ToString(InvariantCulture) & ", " & ID.Target_BCS5.ToString(InvariantCulture) & ", " & ID.DaysToReachTargetBCS.ToString(InvariantCulture) & ", ?, "
            ' ScaleWeight is a Boolean concatenated as True or False, which Jet SQL reads as
            ' Yes/No values.
            sql = sql & "?, ?, ?, ?, ?, " & ID.HairDepth.ToString(InvariantCulture) & ", ?, ?, " & ID.ScaleWeight & ", "
            sql = sql & "?, " & ID.MeanSBW.ToString(InvariantCulture) & ", " & ID.MeanFBW.ToString(InvariantCulture) & ", " & ID.MatureSBW.ToString(InvariantCulture) & ", " & ID.MatureFBW.ToString(InvariantCulture) & ", " & ID.PeriodInSBW.ToString(InvariantCulture) & ", "
            sql = sql & ID.PeriodOutSBW.ToString(InvariantCulture) & ", " & ID.PeriodInFBW.ToString(InvariantCulture) & ", " & ID.PeriodOutFBW.ToString(InvariantCulture) & ", " & ID.FinalSBW.ToString(InvariantCulture) & ", " & ID.FinalFBW.ToString(InvariantCulture) & ", " & ID.DaysInPeriod.ToString(InvariantCulture) & ", " & ID.ADG.ToString(InvariantCulture) & ", " & ID.FinalBodyFat.ToString(InvariantCulture) & ")"

            With set_cmd
                .CommandText = sql
                ' The same command is reused for every row, so parameters are cleared first;
                ' otherwise each row would append another eleven and the markers would bind to the
                ' previous row's values.
                .Parameters.Clear()
                ' OleDb ignores the parameter names and binds by position, so these eleven calls
                ' must stay in the order of the eleven ? markers: AnimalType, SolutionLevel,
                ' BreedType, BreedingSystem, the three breeds, Additive, CoatCondition, Panting
                ' and HowToComputeGain. Nothing is coalesced to an empty string so every marker
                ' receives a value.
                .Parameters.AddWithValue("@AnimalType", If(ID.AnimalType, ""))
                .Parameters.AddWithValue("@SolutionLevel", If(ID.SolutionLevel, ""))
                .Parameters.AddWithValue("@BreedType", If(ID.BreedType, ""))
                .Parameters.AddWithValue("@BreedingSystem", If(ID.BreedingSystem, ""))
                .Parameters.AddWithValue("@Breed_1", If(ID.Breed_1, ""))
                .Parameters.AddWithValue("@Breed_2", If(ID.Breed_2, ""))
                .Parameters.AddWithValue("@Breed_3", If(ID.Breed_3, ""))
                .Parameters.AddWithValue("@Additive", If(ID.Additive, ""))
                .Parameters.AddWithValue("@CoatCondition", If(ID.CoatCondition, ""))
                .Parameters.AddWithValue("@Panting", If(ID.Panting, ""))
                .Parameters.AddWithValue("@HowToComputeGain", If(ID.HowToComputeGain, ""))
                .ExecuteNonQuery()
            End With
        Next

        Finally
            set_Cnn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces every row of RecipeOutputs with one row per item of User_Default_ROs, read by index
    ''' from 0 to Count - 1.
    ''' </summary>
    Public Sub SaveDefaultRecipeOutputs(ByVal FilePathName As String)

        Dim sql As String = ""
        Dim item As String
        Dim tMinR As Single
        Dim tMin As Single
        Dim tMax As Single
        Dim tMaxR As Single
        Dim tInOpt As Boolean
        Dim tVisible As Boolean

        Dim strConn As String
        strConn = DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & SettingsDBsPwd
        Dim set_Cnn As New System.Data.OleDb.OleDbConnection(strConn)
        Dim set_cmd As New System.Data.OleDb.OleDbCommand
        Try
            set_cmd.Connection = set_Cnn
        Catch ex As Exception
            MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End
        End Try

        Try
            set_Cnn.Open()
        Catch ex As Exception
            MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End
        End Try

        'Remove all rows from table
        Try
        set_cmd.CommandText = "DELETE * FROM RecipeOutputs"
        set_cmd.ExecuteNonQuery()

        ' With an empty list the table is left empty after the delete above.
        If (User_Default_ROs.Count > 0) Then
            For i As Integer = 0 To User_Default_ROs.Count - 1
                'Create insert statement to replace for row
                With User_Default_ROs.Item(i)
                    item = .Output
                    tMinR = .SafeMinVal
                    tMin = .MinVal
                    tMax = .MaxVal
                    tMaxR = .SafeMaxVal
                    tInOpt = .InOpt
                    tVisible = .Visible
                End With

                sql = "INSERT INTO RecipeOutputs (OutputName, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOptimizer, Visible) VALUES ("
                ' For SafeMinVal 0.5, MinVal 1, MaxVal 3, SafeMaxVal 4 and both flags set, the
                ' values part reads "?, 0.5, 1, 3, 4, True, True)", with the single ? taking
                ' OutputName.
                sql = sql & "?, " & tMinR.ToString(InvariantCulture) & ", " & tMin.ToString(InvariantCulture) & ", " & tMax.ToString(InvariantCulture) & ", " & tMaxR.ToString(InvariantCulture) & ", " & tInOpt & ", " & tVisible & ")"
                set_cmd.CommandText = sql
                ' Cleared on each pass because the command is reused; exactly one parameter is
                ' needed per row.
                set_cmd.Parameters.Clear()
                set_cmd.Parameters.AddWithValue("@OutputName", If(item, ""))
                set_cmd.ExecuteNonQuery()
            Next
        End If

        Finally
            set_Cnn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes DefaultOptSettings as the single row of OptimizerSettings, deleting any rows already
    ''' there.
    ''' </summary>
    Public Sub SaveDefaultOptimizerSettings(ByVal FilePathName As String)

        Dim sql As String = ""

        Dim strConn As String
        strConn = DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & SettingsDBsPwd
        Dim set_Cnn As New System.Data.OleDb.OleDbConnection(strConn)
        Dim set_cmd As New System.Data.OleDb.OleDbCommand
        Try
            set_cmd.Connection = set_Cnn
        Catch ex As Exception
            MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End
        End Try

        Try
            set_Cnn.Open()
        Catch ex As Exception
            MsgBox(RM.GetString("Error") & ": " & ex.Message)
            End
        End Try

        'Only a single row exists

        Dim p1 As String, p2 As String, p3 As Integer, p4 As String, p5 As Integer, p6 As Single, p7 As Integer, p8 As Integer
        Dim p9 As Boolean

        ' The settings are copied into locals before the table is emptied, so a failure while
        ' reading them occurs before any delete runs.
        With DefaultOptSettings
            p1 = .OptType
            p2 = .SearchType
            p3 = .NumSolutions
            p4 = .PenaltyFunction
            p5 = .PopulationSize
            p6 = .MutationRate
            p7 = .PenaltyFunctionC1
            p8 = .PenaltyFunctionC2
            p9 = .ResultsInDM
        End With

        'Remove all rows from table
        Try
        set_cmd.CommandText = "DELETE * FROM OptimizerSettings"
        set_cmd.ExecuteNonQuery()
        sql = "INSERT INTO OptimizerSettings (OptType, SearchType, NumSolutions, PenaltyFunction, PopulationSize, MutationRate, PenaltyFunctionC1, PenaltyFunctionC2, ResultsInDM) VALUES ("
        ' The three ? markers stand for OptType, SearchType and PenaltyFunction in that order,
        ' matching the AddWithValue calls below; the other fields are written as invariant-culture
        ' text and p9 as True or False.
        sql = sql & "?, ?, " & p3.ToString(InvariantCulture) & ", ?, " & p5.ToString(InvariantCulture) & ", " & p6.ToString(InvariantCulture) & ", " & p7.ToString(InvariantCulture) & ", " & p8.ToString(InvariantCulture) & ", " & p9 & ")"
        set_cmd.CommandText = sql
        ' No Parameters.Clear is needed here because this command runs only one parameterized
        ' insert.
        set_cmd.Parameters.AddWithValue("@OptType", If(p1, ""))
        set_cmd.Parameters.AddWithValue("@SearchType", If(p2, ""))
        set_cmd.Parameters.AddWithValue("@PenaltyFunction", If(p4, ""))
        set_cmd.ExecuteNonQuery()
        Finally
            ' Closes the connection even when the delete or the insert throws.
            set_Cnn.Close()
        End Try

    End Sub

End Module

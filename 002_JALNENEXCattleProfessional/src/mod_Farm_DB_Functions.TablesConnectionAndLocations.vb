' Builds the tables of a farm database file and loads a farm from such a file into the shared Farm
' object. Each table-creation routine takes an already open connection and a command object. It
' points the command at the connection, runs one Jet CREATE TABLE statement per table with
' ExecuteNonQuery, and turns any failure into an ApplicationException that names the table; the
' activity-table routine instead runs its seven statements inside one transaction and reports the
' outcome as a Boolean. ConnectTo_Farm_DB replaces the shared connection Sim_CN, checks the file
' structure, reads the single Farm row, and loads feeds, locations, recipe names and water
' sources. It then applies any monthly templates named by a location, fills the farm's lists and
' connects to the outputs database. FarmDB_Get_Locations reads every Locations row in
' LocationIndex order into a Loc, together with that location's groups.
Imports Microsoft
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb

Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Creates Cattle_Inputs and then Cattle_AA_Supp_Feeds on the caller's connection, reusing the
    ''' caller's command object. Nothing here opens Conn, so it must already be open or
    ''' ExecuteNonQuery fails and the failure is rethrown. Running this against a file that already
    ''' has the table makes Jet reject the CREATE TABLE, which also surfaces as an
    ''' ApplicationException. There is no transaction, so a table created before a later failure
    ''' stays in the file.
    ''' </summary>
    Friend Sub Create_Cattle_Tables(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDb.OleDbConnection, ByVal Cmd As OleDb.OleDbCommand)

        'Create the table that holds the Cattle Simulation Inputs     
        Dim cmdStr As String = "CREATE " & _
                            "TABLE Cattle_Inputs(" & _
                            "CattleName" & " " & "STRING, " & _
                            "LocationName" & " " & "STRING, " & _
                            "RecipeName" & " " & "STRING, " & _
                            "TotalDMFed" & " " & "SINGLE, " & _
                            "SolutionLevel" & " " & "STRING, " & _
                            "LocationType" & " " & "STRING, " & _
                            "FarmType" & " " & "STRING, " & _
                            "NumAnimals" & " " & "INTEGER, " & _
                            "AnimalType" & " " & "STRING, " & _
                            "Meat_Breed" & " " & "BIT, " & _
                            "DaysInCycle" & " " & "INTEGER, " & _
                            "Age" & " " & "SINGLE, " & _
                            "DaysPreg" & " " & "INTEGER, " & _
                            "DaysSinceCalving" & " " & "INTEGER, " & _
                            "CalvingInterval" & " " & "SINGLE, " & _
                            "CBW" & " " & "SINGLE, " & _
                            "AOFC" & " " & "SINGLE, " & _
                            "MilkProduction" & " " & "SINGLE, " & _
                            "MilkFat" & " " & "SINGLE, " & _
                            "MilkProtein" & " " & "SINGLE, " & _
                            "MilkLactose" & " " & "SINGLE, " & _
                            "IOFC_Calculation" & " " & "STRING, " & _
                            "Actual_MilkProduction" & " " & "SINGLE, " & _
                            "Actual_MilkFat" & " " & "SINGLE, " & _
                            "Actual_MilkProtein" & " " & "SINGLE, " & _
                            "Actual_MilkLactose" & " " & "SINGLE, " & _
                            "RelativeMilkProd" & " " & "INTEGER, " & _
                            "BCS9" & " " & "SINGLE, " & _
                            "BCS5" & " " & "SINGLE, " & _
                            "Target_BCS9" & " " & "SINGLE, " & _
                            "Target_BCS5" & " " & "SINGLE, " & _
                            "DaysToReachTargetBCS" & " " & "INTEGER, " & _
                            "BreedType" & " " & "STRING, " & _
                            "BreedingSystem" & " " & "STRING, " & _
                            "Breed_1" & " " & "STRING, " & _
                            "Breed_2" & " " & "STRING, " & _
                            "Breed_3" & " " & "STRING, " & _
                            "Additive" & " " & "STRING, " & _
                            "HairDepth" & " " & "SINGLE, " & _
                            "CoatCondition" & " " & "STRING, " & _
                            "Panting" & " " & "STRING, " & _
                            "Temp" & " " & "SINGLE, " & _
                            "Prev_Temp" & " " & "SINGLE, " & _
                            "RH" & " " & "SINGLE, " & _
                            "Prev_RH" & " " & "SINGLE, " & _
                            "Wind" & " " & "SINGLE, " & _
                            "Prev_Wind" & " " & "SINGLE, " & _
                            "HrsInSun" & " " & "SINGLE, " & _
                            "Prev_HrsInSun" & " " & "SINGLE, " & _
                            "StormExposure" & " " & "BIT, " & _
                            "MinNightTemp" & " " & "SINGLE, " & _
                            "HrsStanding" & " " & "SINGLE, " & _
                            "NumPositionChanges" & " " & "INTEGER, " & _
                            "FlatDistance" & " " & "SINGLE, " & _
                            "SlopedDistance" & " " & "SINGLE, " & _
                            "MudDepth" & " " & "SINGLE, " & _
                            "Rainfall" & " " & "INTEGER, " & _
                            "CleanWool" & " " & "INTEGER, " & _
                            "Scale_Weight" & " " & "BIT, " & _
                            "HowToComputeGain" & " " & "STRING, " & _
                            "MeanSBW" & " " & "SINGLE, " & _
                            "MeanFBW" & " " & "SINGLE, " & _
                            "MatureSBW" & " " & "SINGLE, " & _
                            "MatureFBW" & " " & "SINGLE, " & _
                            "FinalSBW" & " " & "SINGLE, " & _
                            "FinalFBW" & " " & "SINGLE, " & _
                            "PeriodDate_Start" & " " & "DATE, " & _
                            "PeriodDate_End" & " " & "DATE, " & _
                            "PeriodInSBW" & " " & "SINGLE, " & _
                            "PeriodInFBW" & " " & "SINGLE, " & _
                            "PeriodOutSBW" & " " & "SINGLE, " & _
                            "PeriodOutFBW" & " " & "SINGLE, " & _
                            "DaysInPeriod" & " " & "INTEGER, " & _
                            "ADG" & " " & "SINGLE, " & _
                            "FinalBodyFat" & " " & "SINGLE, " & _
                            "WaterSource" & " " & "STRING, " & _
                            "Use_WaterSource" & " " & "BIT, " & _
                            "FeedingSheetNotes" & " " & "MEMO, " & _
                            "Notes" & " " & "MEMO, " & _
                            "MET_Desired_perMP" & " " & "SINGLE, " & _
                            "MET_Desired_g" & " " & "SINGLE, " & _
                            "MET_Desired_g_per_Mcal" & " " & "SINGLE, " & _
                            "LYS_Desired_perMP" & " " & "SINGLE, " & _
                            "LYS_Desired_g" & " " & "SINGLE, " & _
                            "LYS_Desired_g_per_Mcal" & " " & "SINGLE, " & _
                            "FeedingSheet_By" & " " & "INTEGER, " & _
                            "FeedingSheet_Amount" & " " & "INTEGER, " & _
                            "FeedingSheet_perIntake" & " " & "INTEGER, " & _
                            "FeedingSheet_Increment" & " " & "INTEGER, " & _
                            "FeedingSheet_NumIncrements" & " " & "INTEGER, " & _
                            "FeedingSheet_ForageRounding" & " " & "INTEGER, " & _
                            "FeedingSheet_ConcentrateRounding" & " " & "INTEGER, " & _
                            "FeedingSheet_MineralRounding" & " " & "INTEGER, " & _
                            "FeedingSheet_CompositeRounding" & " " & "INTEGER, " & _
                            "FeedingSheet_Font_Name" & " " & "STRING, " & _
                            "FeedingSheet_Font_Size" & " " & "SINGLE, " & _
                            "FeedSheetNotes_IncludeInReport" & " " & "BIT, " & _
                            "Print_Feeding_Sheet_In_Spanish" & " " & "BIT, " & _
                            "Milk_Increment" & " " & "INTEGER, " & _
                            "Num_Milk_Increments" & " " & "INTEGER, " & _
                            "CattleIndex" & " " & "INTEGER" & _
                            ")"
        ' Each column entry is built as name, a space and a Jet SQL type, and every entry except
        ' the last ends in ", ". A column added at the end must move the comma, or the statement
        ' will not parse. Rows tie a feed to one cattle group at one location through the
        ' CattleName and LocationName pair, and identify the feed by FeedName, Source, SourceID
        ' and Mill_ID.
        Dim cmdStr_Cattle_AA_Feed_Prefs As String = "CREATE " & _
                            "TABLE Cattle_AA_Supp_Feeds(" & _
                            "CattleName" & " " & "STRING, " & _
                            "LocationName" & " " & "STRING, " & _
                            "FeedName" & " " & "STRING, " & _
                            "Source" & " " & "STRING, " & _
                            "SourceID" & " " & "STRING, " & _
                            "Mill_ID" & " " & "STRING" & _
                            ")"


        ' CreateCmd refers to the same object the caller passed in, so the Connection and
        ' CommandText set below stay on the caller's command after this routine returns.
        Dim CreateCmd As OleDbCommand = Cmd

        ' Any error from ExecuteNonQuery, such as a closed connection, an existing table or a
        ' statement Jet cannot parse, lands in the Catch below.
        Try
            'Create the Cattle_Inputs table in the Cattle Farm database to store the cattle sim inputs.
            CreateCmd.Connection = Conn
            ' The long Cattle_Inputs statement goes first, and the supplement-feed table is
            ' attempted only after it succeeds.
            CreateCmd.CommandText = cmdStr
            CreateCmd.ExecuteNonQuery()
            CreateCmd.Dispose()

        Catch ex As Exception
            ' Only ex.Message is carried into the new exception, so callers lose the original
            ' exception type and stack trace.
            Throw New System.ApplicationException("Error creating Cattle_Inputs table: " & ex.Message)
        End Try
        ' This block is reached only when Cattle_Inputs was created, because the Catch above
        ' always rethrows.
        Try
            'Create the Cattle_AA_Supp_Feeds table in the Cattle Farm database.
            CreateCmd.Connection = Conn
            ' CommandText is overwritten here, so the same command object runs the second CREATE
            ' TABLE.
            CreateCmd.CommandText = cmdStr_Cattle_AA_Feed_Prefs
            CreateCmd.ExecuteNonQuery()
            CreateCmd.Dispose()

        Catch ex As Exception
            Throw New System.ApplicationException("Error creating Cattle_Inputs table: " & ex.Message)
        End Try

        ' This clears only the local reference; the caller's variable still holds the command
        ' object.
        CreateCmd = Nothing
    End Sub

    ''' <summary>
    ''' Creates RecipeOutputs, OptimizerFeedConstraints, OptimizerSettings and MixOutputs in that
    ''' order, on the caller's open connection. Each statement has its own Try, and each Catch
    ''' rethrows, so the first failure stops the remaining tables. Tables created before the failure
    ''' stay in the file because no transaction wraps them.
    ''' </summary>
    Friend Sub Create_Optimizer_Tables(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDb.OleDbConnection, ByVal Cmd As OleDb.OleDbCommand)

        'Create the table that holds the Cattle Sim Outputs
        Dim cmdStr_Outputs As String = "CREATE " & _
                            "TABLE RecipeOutputs(" & _
                            "LocationName" & " " & "STRING, " & _
                            "CattleName" & " " & "STRING, " & _
                            "OutputName" & " " & "STRING, " & _
                            "SafeMinVal" & " " & "SINGLE, " & _
                            "MinVal" & " " & "SINGLE, " & _
                            "MaxVal" & " " & "SINGLE, " & _
                            "SafeMaxVal" & " " & "SINGLE, " & _
                            "InOptimizer" & " " & "BIT, " & _
                            "Visible" & " " & "BIT, " & _
                            "MinColor" & " " & "INTEGER, " & _
                            "MaxColor" & " " & "INTEGER, " & _
                            "Warning" & " " & "BIT" & _
                            ")"

        'Create the table that holds the Optimizer Feed Constraints Table
        Dim cmdStr_OptFC As String = "CREATE " & _
                            "TABLE OptimizerFeedConstraints(" & _
                            "LocationName" & " " & "STRING, " & _
                            "CattleName" & " " & "STRING, " & _
                            "FeedName" & " " & "STRING, " & _
                            "Source" & " " & "STRING, " & _
                            "SourceID" & " " & "STRING, " & _
                            "Mill_ID" & " " & "STRING, " & _
                            "Selected" & " " & "BIT, " & _
                            "Cost" & " " & "SINGLE, " & _
                            "MinVal" & " " & "SINGLE, " & _
                            "MaxVal" & " " & "SINGLE" & _
                            ")"

        'Create the table that holds the Optimizer Settings Table
        Dim cmdStr_OptSettings As String = "CREATE " & _
                            "TABLE OptimizerSettings(" & _
                            "LocationName" & " " & "STRING, " & _
                            "CattleName" & " " & "STRING, " & _
                            "OptType" & " " & "STRING, " & _
                            "SearchType" & " " & "STRING, " & _
                            "NumSolutions" & " " & "INTEGER, " & _
                            "PenaltyFunction" & " " & "STRING, " & _
                            "PopulationSize" & " " & "INTEGER, " & _
                            "MutationRate" & " " & "SINGLE, " & _
                            "PenaltyFunctionC1" & " " & "INTEGER, " & _
                            "PenaltyFunctionC2" & " " & "INTEGER, " & _
                            "ResultsInDM" & " " & "BIT" & _
                            ")"

        'Create the table that holds the Mix Outputs Table
        Dim cmdStr_OptMixOutputs As String = "CREATE " & _
                            "TABLE MixOutputs(" & _
                            "FeedName" & " " & "STRING, " & _
                            "Source" & " " & "STRING, " & _
                            "SourceID" & " " & "STRING, " & _
                            "Mill_ID" & " " & "STRING, " & _
                            "OutputName" & " " & "STRING, " & _
                            "SafeMinVal" & " " & "SINGLE, " & _
                            "MinVal" & " " & "SINGLE, " & _
                            "MaxVal" & " " & "SINGLE, " & _
                            "SafeMaxVal" & " " & "SINGLE, " & _
                            "InOptimizer" & " " & "BIT, " & _
                            "Visible" & " " & "BIT" & _
                            ")"

        ' All four statements run through this one command object, which belongs to the caller.
        Dim CreateCmd As OleDbCommand = Cmd

        ' RecipeOutputs is created first; a failure here means none of the four optimizer tables
        ' get created.
        Try
            'Create the RecipeOutputs table in the Cattle Farm database
            CreateCmd.Connection = Conn
            CreateCmd.CommandText = cmdStr_Outputs
            CreateCmd.ExecuteNonQuery()
            CreateCmd.Dispose()

        Catch ex As Exception
            Throw New System.ApplicationException("Error creating RecipeOutputs table: " & ex.Message)
        End Try

        ' OptimizerFeedConstraints holds one row per feed per location and cattle group, with the
        ' same four feed-identifying columns used in Cattle_AA_Supp_Feeds.
        Try
            'Create the OptimizerFeedConstraints table
            CreateCmd.Connection = Conn
            CreateCmd.CommandText = cmdStr_OptFC
            CreateCmd.ExecuteNonQuery()
            CreateCmd.Dispose()

        Catch ex As Exception
            Throw New System.ApplicationException("Error creating OptFCs table: " & ex.Message)
        End Try

        ' OptimizerSettings stores the search parameters for a location and cattle group as plain
        ' columns; nothing in the schema limits their ranges.
        Try
            'Create the OptimizerSettings table in the Cattle Farm database
            CreateCmd.Connection = Conn
            CreateCmd.CommandText = cmdStr_OptSettings
            CreateCmd.ExecuteNonQuery()
            CreateCmd.Dispose()

        Catch ex As Exception
            Throw New System.ApplicationException("Error creating OptimizerSettings table: " & ex.Message)
        End Try

        ' MixOutputs has no location or cattle columns, so its rows are keyed by feed identity
        ' plus OutputName only.
        Try
            'Create the MixOutputs table in the Cattle Farm database
            CreateCmd.Connection = Conn
            CreateCmd.CommandText = cmdStr_OptMixOutputs
            CreateCmd.ExecuteNonQuery()
            CreateCmd.Dispose()

        Catch ex As Exception
            Throw New System.ApplicationException("Error creating OptimizerSettings table: " & ex.Message)
        End Try

        CreateCmd = Nothing
    End Sub

    ''' <summary>
    ''' Creates the WaterSources table, which pairs a WaterSource name and a SampleDate with one
    ''' SINGLE column per measured element plus TDS. No key or unique constraint is declared, so
    ''' nothing stops two rows from having the same source and date. A failure is rethrown as an
    ''' ApplicationException that names the table.
    ''' </summary>
    Friend Sub Create_Water_Sources_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDb.OleDbConnection, ByVal Cmd As OleDb.OleDbCommand)

        'Now create the Water Sources Table
        Dim cmdStr_WaterSources As String = "CREATE " & _
                            "TABLE WaterSources(" & _
                            "WaterSource" & " " & "STRING, " & _
                            "SampleDate" & " " & "DATE, " & _
                            "Cl" & " " & "SINGLE, " & _
                            "S" & " " & "SINGLE, " & _
                            "Ca" & " " & "SINGLE, " & _
                            "Mg" & " " & "SINGLE, " & _
                            "Na" & " " & "SINGLE, " & _
                            "K" & " " & "SINGLE, " & _
                            "Fe" & " " & "SINGLE, " & _
                            "Zn" & " " & "SINGLE, " & _
                            "Cu" & " " & "SINGLE, " & _
                            "Mn" & " " & "SINGLE, " & _
                            "Mo" & " " & "SINGLE, " & _
                            "TDS" & " " & "SINGLE" & _
                            ")"

        Dim CreateCmd As OleDbCommand = Cmd

        ' The caller's connection must already be open; this routine never opens it.
        Try
            'Create the WaterSources table in the Cattle Farm database.
            CreateCmd.Connection = Conn
            CreateCmd.CommandText = cmdStr_WaterSources
            CreateCmd.ExecuteNonQuery()
            CreateCmd.Dispose()

        Catch ex As Exception
            Throw New System.ApplicationException("Error creating WaterSources table: " & ex.Message)
        End Try

        CreateCmd = Nothing
    End Sub

    ''' <summary>
    ''' Creates All_In_One_Cattle, a two-column list of location and cattle names. No key is
    ''' declared, so the same pair can be inserted more than once. Errors are rethrown as an
    ''' ApplicationException carrying the provider's message.
    ''' </summary>
    Friend Sub Create_All_In_One_Cattle_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDb.OleDbConnection, ByVal Cmd As OleDb.OleDbCommand)

        'Create the table that holds the All In One Cattle list
        Dim cmdStr As String = "CREATE " & _
                            "TABLE All_In_One_Cattle(" & _
                            "LocationName" & " " & "STRING, " & _
                            "CattleName" & " " & "STRING" & _
                            ")"

        ' As in the other creation routines, the caller's command is reused and left pointing at
        ' Conn afterward.
        Dim CreateCmd As OleDbCommand = Cmd

        Try
            'Create the All_In_One_Cattle table in the Cattle Farm database.
            CreateCmd.Connection = Conn
            CreateCmd.CommandText = cmdStr
            CreateCmd.ExecuteNonQuery()
            CreateCmd.Dispose()

        Catch ex As Exception
            Throw New System.ApplicationException("Error creating Cattle_Inputs table: " & ex.Message)
        End Try

        CreateCmd = Nothing
    End Sub

    ''' <summary>
    ''' Creates the seven per-location activity tables inside one transaction. On any error it rolls
    ''' back and returns False instead of throwing, so the caller learns of a failure only through
    ''' the return value. The exception detail is not kept. True means every statement ran and the
    ''' transaction was committed.
    ''' </summary>
    Friend Function Create_Activity_Value_Tables(ByVal FarmDB_PathAndName As String, ByVal Conn As OleDb.OleDbConnection, ByVal Cmd As OleDb.OleDbCommand) As Boolean

        ' Each activity table has LocationName as its first column. Its other columns describe one
        ' housing or grazing setup for that location, and none of them is declared as a key.
        Dim cmdStrTieStall As String = "CREATE " & _
                                       "TABLE Activity_TieStall(" & _
                                       "LocationName" & " " & "STRING, " & _
                                       "Hours" & " " & "SINGLE, " & _
                                       "Width" & " " & "INTEGER, " & _
                                       "Length" & " " & "INTEGER" & _
                                       ")"

        Dim cmdStrFreeStall As String = "CREATE " & _
                                        "TABLE Activity_FreeStall(" & _
                                        "LocationName" & " " & "STRING, " & _
                                        "NumStalls" & " " & "INTEGER, " & _
                                        "NumAnimals" & " " & "INTEGER, " & _
                                        "NumTimesMilking" & " " & "INTEGER, " & _
                                        "HoursPerMilking" & " " & "SINGLE, " & _
                                        "ParlorToPenDist" & " " & "INTEGER, " & _
                                        "PenLength" & " " & "INTEGER, " & _
                                        "HoldingAreaLength" & " " & "INTEGER, " & _
                                        "ElevationDiff" & " " & "SINGLE" & _
                                        ")"

        ' The dairy dry-lot table repeats the lot columns of the non-dairy one below and adds the
        ' milking-parlor columns.
        Dim cmdStrDryLots_Dairy As String = "CREATE " & _
                                            "TABLE Activity_DryLots_Dairy(" & _
                                            "LocationName" & " " & "STRING, " & _
                                            "LotLength" & " " & "INTEGER, " & _
                                            "LotWidth" & " " & "INTEGER, " & _
                                            "ElevationChange" & " " & "INTEGER, " & _
                                            "LotCondition" & " " & "STRING, " & _
                                            "NumTimesMilking" & " " & "INTEGER, " & _
                                            "HoursPerMilking" & " " & "SINGLE, " & _
                                            "ParlorToPenDist" & " " & "INTEGER, " & _
                                            "HoldingAreaLength" & " " & "INTEGER, " & _
                                            "ElevationDiff" & " " & "SINGLE, " & _
                                            "NumCattle" & " " & "INTEGER" & _
                                            ")"

        Dim cmdStrDryLots_NonDairy As String = "CREATE " & _
                                               "TABLE Activity_DryLots_NonDairy(" & _
                                               "LocationName" & " " & "STRING, " & _
                                               "LotLength" & " " & "INTEGER, " & _
                                               "LotWidth" & " " & "INTEGER, " & _
                                               "ElevationChange" & " " & "INTEGER, " & _
                                               "LotCondition" & " " & "STRING, " & _
                                               "NumCattle" & " " & "INTEGER" & _
                                               ")"

        Dim cmdStrPastureDairy As String = "CREATE " & _
                                           "TABLE Activity_Pasture_LactDairy(" & _
                                           "LocationName" & " " & "STRING, " & _
                                           "PaddockLength" & " " & "INTEGER, " & _
                                           "PaddockWidth" & " " & "INTEGER, " & _
                                           "PaddockElevationChange" & " " & "INTEGER, " & _
                                           "LanewaysElevationChange" & " " & "INTEGER, " & _
                                           "ForageAvailability" & " " & "STRING, " & _
                                           "NumTimesMilking" & " " & "INTEGER, " & _
                                           "HoursPerMilking" & " " & "SINGLE, " & _
                                           "ParlorToPaddockDist" & " " & "INTEGER, " & _
                                           "HoldingAreaLength" & " " & "INTEGER, " & _
                                           "HoldingAreaElevationDiff" & " " & "SINGLE" & _
                                           ")"

        ' Continuous grazing records a paddock area, while intensive grazing below records its
        ' length and width instead.
        Dim cmdStrContinuousGrazing As String = "CREATE " & _
                                                "TABLE Activity_ContinuousGrazing(" & _
                                                "LocationName" & " " & "STRING, " & _
                                                "PaddockArea" & " " & "INTEGER, " & _
                                                "NumCattle" & " " & "INTEGER, " & _
                                                "PaddockElevationChange" & " " & "INTEGER, " & _
                                                "WaterInPaddock" & " " & "BIT, " & _
                                                "DistanceToWater" & " " & "INTEGER, " & _
                                                "ForageAvailability" & " " & "STRING" & _
                                                ")"

        Dim cmdStrIntensiveGrazing As String = "CREATE " & _
                                               "TABLE Activity_IntensiveGrazing(" & _
                                               "LocationName" & " " & "STRING, " & _
                                               "PaddockLength" & " " & "INTEGER, " & _
                                               "PaddockWidth" & " " & "INTEGER, " & _
                                               "PaddockElevationChange" & " " & "INTEGER, " & _
                                               "WaterInPaddock" & " " & "BIT, " & _
                                               "DistanceToWater" & " " & "INTEGER, " & _
                                               "ForageAvailability" & " " & "STRING" & _
                                               ")"

        ' BeginTransaction needs Conn to be open. If it is not, the call throws before the Try, so
        ' that error reaches the caller as an exception rather than as a False result.
        Dim Trans As OleDbTransaction = Conn.BeginTransaction

        Try
            ' While a transaction is pending on the connection, ADO.NET requires every command on
            ' that connection to carry it in Transaction, or ExecuteNonQuery throws. That is why
            ' both properties are set again before each statement.
            Cmd.Connection = Conn
            Cmd.Transaction = Trans

            'Create the TieStall table in the Cattle Farm database.
            Cmd.CommandText = cmdStrTieStall
            ' The TieStall table is created first; the remaining six follow in order inside the
            ' same transaction.
            Cmd.ExecuteNonQuery()
            Cmd.Dispose()


            'Create the FreeStall table
            Cmd.Connection = Conn
            ' Connection and Transaction are set again after Dispose so the next CREATE TABLE
            ' still runs inside Trans.
            Cmd.Transaction = Trans
            Cmd.CommandText = cmdStrFreeStall
            Cmd.ExecuteNonQuery()
            Cmd.Dispose()

            'Create the DryLots_Dairy table
            Cmd.Connection = Conn
            Cmd.Transaction = Trans
            Cmd.CommandText = cmdStrDryLots_Dairy
            Cmd.ExecuteNonQuery()
            Cmd.Dispose()

            'Create the DryLots_NonDairy table
            Cmd.Connection = Conn
            Cmd.Transaction = Trans
            Cmd.CommandText = cmdStrDryLots_NonDairy
            Cmd.ExecuteNonQuery()
            Cmd.Dispose()

            'Create the Pasture_LactDairy table
            Cmd.Connection = Conn
            Cmd.Transaction = Trans
            Cmd.CommandText = cmdStrPastureDairy
            Cmd.ExecuteNonQuery()
            Cmd.Dispose()

            'Create the ContinuousGrazing table
            Cmd.Connection = Conn
            Cmd.Transaction = Trans
            Cmd.CommandText = cmdStrContinuousGrazing
            Cmd.ExecuteNonQuery()
            Cmd.Dispose()

            'Create the IntensiveGrazing table
            Cmd.Connection = Conn
            Cmd.Transaction = Trans
            Cmd.CommandText = cmdStrIntensiveGrazing
            Cmd.ExecuteNonQuery()
            Cmd.Dispose()

        Catch ex As Exception
            ' Any failure among the seven statements undoes the whole transaction, and the caller
            ' gets only False.
            Trans.Rollback()
            Return False
        End Try

        ' Commit is reached only when all seven CREATE TABLE statements have succeeded.
        Trans.Commit()

        Return True

    End Function

    ''' <summary>
    ''' Opens the farm file at FarmDB_PathAndName as the shared connection Sim_CN and rebuilds the
    ''' shared Farm object from it. An empty path makes the whole routine do nothing, leaving Sim_CN
    ''' and Farm as they were. Importing_CNCPS_File is passed only to the structure check. Errors
    ''' from opening the file propagate unchanged. Read failures on the Farm table set Farm to
    ''' Nothing and throw an ApplicationException.
    ''' </summary>
    Friend Sub ConnectTo_Farm_DB(ByVal FarmDB_PathAndName As String, Optional ByVal Importing_CNCPS_File As Boolean = False)

        If FarmDB_PathAndName <> "" Then
            Dim CN_String As String

            ' DB_Provider is placed directly in front of "Data Source=", so it has to end with its
            ' own ";" separator. The file password goes into the Jet "Database Password"
            ' connection-string key.
            CN_String = DB_Provider & _
                        "Data Source=" & FarmDB_PathAndName & ";" & _
                        "Jet OLEDB:Database Password=" & FarmFilePwd


            If FarmDB_PathAndName <> "" Then
                ' An existing shared connection is closed and dropped before the new one is made.
                ' Any other code still holding the old object will find it closed.
                If Not IsNothing(Sim_CN) Then

                    ' Errors while closing the old connection are ignored so that they cannot
                    ' block opening the new file.
                    Try
                        Sim_CN.Close()
                    Catch ex As Exception
                        'Ignore errors closing the old connection
                    End Try

                    Sim_CN = Nothing

                End If

                ' Sim_CN is always a new object at this point, so every later query in this
                ' routine and in FarmDB_Get_Locations goes to the file just named.
                Sim_CN = New OleDb.OleDbConnection(CN_String)


            End If

            If Sim_CN.State = ConnectionState.Closed Then
                ' A wrong path or password fails here, and the exception is not caught. At that
                ' point Farm has not yet been replaced.
                Sim_CN.Open()
            End If

            'Confirm and update Farm File Structure
            Confirm_And_Update_Farm_File_Structure(Importing_CNCPS_File)

            'Now that we've confirmed the Farm File Structure is correct, let's get the farm from the file.
            'First, create a new instance of the farm
            Farm = New clsFarm("Default Farm", #1/1/1900#)


            Dim StrSql As String
            'Now, lets read in the farm's DB.
            StrSql = "SELECT * FROM Farm"
            ' The Farm table is read through the new shared connection after the structure check
            ' has run.
            Dim FarmCmd As New OleDbCommand(StrSql, Sim_CN)
            Dim FarmRdr As OleDbDataReader

            Try
                ' If the query fails, Farm becomes Nothing and the exception below replaces the
                ' original error. The message text is looked up through RM.GetString.
                FarmRdr = FarmCmd.ExecuteReader()

            Catch ex As Exception
                Farm = Nothing
                Throw New ApplicationException(RM.GetString("Load Farm failed.  Please try again."))
            End Try

            Dim strErrMsg As String = ""

            ' Only the first row of Farm is read, and any further rows are ignored. An empty table
            ' is treated as a load failure, after the reader and command are released.
            If FarmRdr.HasRows Then
                FarmRdr.Read()
            Else
                Farm = Nothing
                FarmRdr.Close()
                FarmCmd.Dispose()
                Throw New ApplicationException(RM.GetString("Load Farm failed.  Please try again."))
            End If

            ' Every field except ProgramVersion goes through ApplyValue, and the same strErrMsg
            ' variable is passed to each call.
            Farm.Name = ApplyValue(FarmRdr, "FarmName", strErrMsg, False)
            ' ProgramVersion is read straight from the reader. A missing column throws
            ' IndexOutOfRangeException here, which this routine does not catch.
            Farm.ProgramVersion = FarmRdr("ProgramVersion")
            Farm.FarmType = ApplyValue(FarmRdr, "FarmType", strErrMsg, False)
            Farm.OwnerName = ApplyValue(FarmRdr, "OwnerName", strErrMsg, False)
            Farm.ContactName = ApplyValue(FarmRdr, "ContactName", strErrMsg, False)
            Farm.Address = ApplyValue(FarmRdr, "Address", strErrMsg, False)
            Farm.City = ApplyValue(FarmRdr, "City", strErrMsg, False)
            Farm.State = ApplyValue(FarmRdr, "State", strErrMsg, False)
            Farm.Zip = ApplyValue(FarmRdr, "Zip", strErrMsg, False)
            Farm.Country = ApplyValue(FarmRdr, "Country", strErrMsg, False)
            Farm.Phone = ApplyValue(FarmRdr, "Phone", strErrMsg, False)
            Farm.Phone2 = ApplyValue(FarmRdr, "Phone2", strErrMsg, False)
            Farm.CellPhone = ApplyValue(FarmRdr, "CellPhone", strErrMsg, False)
            Farm.Fax = ApplyValue(FarmRdr, "Fax", strErrMsg, False)
            Farm.Email = ApplyValue(FarmRdr, "Email", strErrMsg, False)
            Farm.Comments = ApplyValue(FarmRdr, "Comments", strErrMsg, False)
            Farm.HerdCode = ApplyValue(FarmRdr, "HerdCode", strErrMsg, False)
            Farm.RAC = ApplyValue(FarmRdr, "RAC", strErrMsg, False)
            Farm.Formulator = ApplyValue(FarmRdr, "Formulator", strErrMsg, False)
            ' RollingHerdAverage is the only field read with True as ApplyValue's last argument.
            Farm.RollingHerdAverage = ApplyValue(FarmRdr, "RollingHerdAverage", strErrMsg, True)
            Farm.UseMilkComponentPricing = ApplyValue(FarmRdr, "UseMilkComponentPricing", strErrMsg, False)
            Farm.NetMilkPrice = ApplyValue(FarmRdr, "NetMilkPrice", strErrMsg, False)
            Farm.ProteinPrice = ApplyValue(FarmRdr, "ProteinPrice", strErrMsg, False)
            Farm.FatPrice = ApplyValue(FarmRdr, "FatPrice", strErrMsg, False)
            Farm.OtherSolidsPrice = ApplyValue(FarmRdr, "OtherSolidsPrice", strErrMsg, False)
            Farm.TotalPremiums = ApplyValue(FarmRdr, "TotalPremiums", strErrMsg, False)
            Farm.TotalDeductions = ApplyValue(FarmRdr, "TotalDeductions", strErrMsg, False)
            Farm.ppd = ApplyValue(FarmRdr, "ppd", strErrMsg, False)
            Farm.NetAnimalValue = ApplyValue(FarmRdr, "NetAnimalValue", strErrMsg, False)
            Farm.Company_ID = ApplyValue(FarmRdr, "Company_ID", strErrMsg, False)
            Farm.Access_Expiration_Date = ApplyValue(FarmRdr, "Access_Expiration_Date", strErrMsg, False)
            Farm.Farm_ID = ApplyValue(FarmRdr, "Farm_ID", strErrMsg, False)
            Farm.DMT_ID = ApplyValue(FarmRdr, "DMT_ID", strErrMsg, False)


            'close the reader and dispose of the command
            FarmRdr.Close()
            ' The reader is closed before the loaders below run their own queries on the shared
            ' connection.
            FarmCmd.Dispose()

            'dereference the reader and Command so they can get picked up by the GC
            FarmRdr = Nothing
            FarmCmd = Nothing

            'Now, let's read in the farm feeds
            Dim farmFeeds As List(Of Fd) = FarmDB_Get_Feeds()

            'Now, let's read in the locations table
            Dim farmLocations As List(Of Loc) = FarmDB_Get_Locations()

            'Now, let's read in the Recipes table and the list of recipe names
            Dim farmRecipeNames As List(Of String) = FarmDB_Get_RecipeNames()

            'Now, let's read each water source and it's values to the farm's water source list.
            Dim waterSources As List(Of clsWaterSource) = FarmDB_Get_Water_Sources()

            'Now let's add these items to the Farm

            'First the Locations
            If farmLocations.Count > 0 Then
                ' The flag is set whenever any location names a template other than "NONE",
                ' whether or not that template is found. It controls whether the location list is
                ' read again at the end of the loop.
                Dim BlnEnvTemplateFound_Loc As Boolean = False
                For Location_incr As Integer = 0 To farmLocations.Count - 1
                    ' "NONE" is the only value that skips the lookup. Any other value, including
                    ' an empty string, is looked up as a template name.
                    Dim Loc_EnvTemplate_Name As String = farmLocations(Location_incr).EnvTemplateName
                    If Loc_EnvTemplate_Name <> "NONE" Then
                        'Get the Template here
                        Dim Env_Template As clsMonthly_ENV_Template
                        ' A lookup that throws is handled the same way as one that returns
                        ' Nothing: the location falls back to "NONE".
                        Try
                            Env_Template = Get_Monthly_Environmental_Template(Loc_EnvTemplate_Name)
                        Catch ex As Exception
                            Env_Template = Nothing
                        End Try
                        If Not IsNothing(Env_Template) Then
                            'We found the template.  Apply the values
                            FarmDB_Apply_Environmental_Template(farmLocations(Location_incr).Name, Env_Template)
                        Else
                            'Couldn't find the template in the database.  Let's set it to NONE.
                            farmLocations(Location_incr).EnvTemplateName = "NONE"
                            ' The reset is written both to the in-memory Loc and to the Locations
                            ' table, so the re-read below still shows "NONE".
                            FarmDB_Edit_Location(farmLocations(Location_incr).Name, "EnvTemplateName", "NONE")
                        End If

                        BlnEnvTemplateFound_Loc = True

                    End If

                    'NOW DO SAME FOR ACTIVITIES
                    Dim Loc_ActTemplate_Name As String = farmLocations(Location_incr).ActTemplateName
                    ' The activity template goes through the same steps as the environmental one
                    ' above, with its own lookup, apply and reset calls.
                    If Loc_ActTemplate_Name <> "NONE" Then
                        'Get the Template here
                        Dim Act_Template As clsMonthly_ACT_Template
                        Try
                            Act_Template = Get_Monthly_Activity_Template(Loc_ActTemplate_Name)
                        Catch ex As Exception
                            Act_Template = Nothing
                        End Try
                        If Not IsNothing(Act_Template) Then
                            'We found the template.  Apply the values
                            FarmDB_Apply_Activity_Template(farmLocations(Location_incr).Name, Act_Template)
                        Else
                            'Couldn't find the template in the database.  Let's set it to NONE.
                            farmLocations(Location_incr).ActTemplateName = "NONE"
                            FarmDB_Edit_Location(farmLocations(Location_incr).Name, "ActTemplateName", "NONE")
                        End If

                        ' The same flag also covers activity templates, so either kind of template
                        ' triggers the re-read.
                        BlnEnvTemplateFound_Loc = True

                    End If

                Next
                ' The template-apply and edit calls receive only the location name, so the list is
                ' read again from the file to pick up what they wrote. For example, with three
                ' locations where one names a missing environmental template, that row is reset to
                ' "NONE" in the file, the flag becomes True, and the fresh list shows "NONE" for
                ' that location.
                If BlnEnvTemplateFound_Loc = True Then
                    farmLocations = FarmDB_Get_Locations()
                End If

            End If


            'Clear the List of Feeds first
            Farm.Feeds.Clear()
            'Now add each feed
            If farmFeeds.Count > 0 Then
                ' Feeds are added one at a time through Add_Feed rather than by assigning the
                ' list. The Count check only skips a loop that would run zero times anyway.
                For Feed_incr As Integer = 0 To farmFeeds.Count - 1
                    Farm.Add_Feed(farmFeeds(Feed_incr))
                Next
            End If

            'Clear the List of Locations first
            Farm.Locations.Clear()
            'Now add each Location
            If farmLocations.Count > 0 Then
                ' Locations are added in the LocationIndex order produced by FarmDB_Get_Locations,
                ' after any template re-read.
                For Location_incr As Integer = 0 To farmLocations.Count - 1
                    Farm.Add_Location(farmLocations(Location_incr))
                Next
            End If

            'Clear the List of Recipe Names first
            Farm.Recipes.Clear()

            If farmRecipeNames.Count > 0 Then
                ' Only recipe names are loaded here; Add_Recipe receives each name string.
                For RecipeNames_Incr As Integer = 0 To farmRecipeNames.Count - 1
                    Farm.Add_Recipe(farmRecipeNames(RecipeNames_Incr))
                Next
            End If

            'Clear the List of Water Testages first
            Farm.WaterSources.Clear()
            'Then set the list read from the file
            Farm.WaterSources = waterSources

            'Finally, let's connect to the Output Database
            ConnectTo_Outputs_DB(GetCleanFarmName(FarmDB_PathAndName), Farm.Name)
        End If

    End Sub

#Region "Locations"

    ''' <summary>
    ''' Gets the list of locations with their associated groups from the DB file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function FarmDB_Get_Locations() As List(Of Loc)

        ' Builds one Loc per row of the Locations table, in LocationIndex order, and fills each
        ' Loc's groups from FarmDB_Get_Groups. An empty table gives an empty list. Sim_CN must
        ' already have been set by ConnectTo_Farm_DB, because its State is read before anything
        ' else.
        Dim returnVal As New List(Of Loc)

        ' The shared connection is opened only if it is closed, and it is left open for the caller
        ' afterward.
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        'Prepare a command to get the Locations
        Dim strSql As String = "SELECT * FROM Locations " & _
                                "ORDER BY LocationIndex"
        ' ORDER BY LocationIndex fixes the order of the returned list, and that order then becomes
        ' the order of Farm.Locations.
        Dim LocationCmd As New OleDbCommand(strSql, Sim_CN)


        Dim ReturnReader As OleDbDataReader
        Try
            ' A failed query is rethrown as an ApplicationException whose text is the looked-up
            ' message followed by the provider's message.
            ReturnReader = LocationCmd.ExecuteReader()

        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try

        ' These locals are assigned again for every row before the Loc is built, so no value
        ' carries over from one row to the next.
        Dim TempLocName As String
        Dim TempEnvTemplateName As String
        Dim TempActTemplateName As String
        Dim TempLocType As String
        Dim TempAnimalType As String
        Dim TempDaysInCycle As Integer
        Dim TempTemp As Single
        Dim TempPrevTemp As Single
        Dim TempRH As Single
        Dim TempPrevRH As Single
        Dim TempWind As Single
        Dim TempPrevWind As Single
        Dim TempHrsInSun As Single
        Dim TempPrevHrsInSun As Single
        Dim TempStorms As Boolean
        Dim TempMinNightTemp As Single
        Dim TempHrsStanding As Single
        Dim TempNumPosChanges As Integer
        Dim TempFlatDist As Single
        Dim TempSlopedDist As Single
        Dim TempMudDepth As Single
        Dim TempRainfall As Single

        ' The Finally closes the reader and disposes the command even when a column read, a
        ' conversion or FarmDB_Get_Groups throws. The exception itself still propagates to the
        ' caller.
        Try
        Do While ReturnReader.Read

            ' LocationName and the columns read directly below have no guard. A missing column, or
            ' a DBNull that cannot convert to the local's type, throws out of the loop.
            TempLocName = ReturnReader("LocationName")
            Try
                ' Any error reading this column, such as a missing column or a DBNull value, sets
                ' the name to "NONE", which ConnectTo_Farm_DB treats as meaning no template.
                TempEnvTemplateName = ReturnReader("EnvTemplateName")
            Catch ex As Exception
                'This is here in case the column doesn't exist and it's nothing.  Should be 
                'set to "NONE", so if it doesn't work we just set it to "NONE"
                TempEnvTemplateName = "NONE"
            End Try
            Try
                ' The activity template name gets the same fallback to "NONE" as the environmental
                ' one.
                TempActTemplateName = ReturnReader("ActTemplateName")
            Catch ex As Exception
                'This is here in case the column doesn't exist and it's nothing.  Should be 
                'set to "NONE", so if it doesn't work we just set it to "NONE"
                TempActTemplateName = "NONE"
            End Try
            TempLocType = ReturnReader("LocationType")
            TempAnimalType = ReturnReader("AnimalType")
            ' Values come back from the reader as Object and are converted implicitly to the type
            ' of each local.
            TempDaysInCycle = ReturnReader("DaysInCycle")
            TempTemp = ReturnReader("Temp")
            TempPrevTemp = ReturnReader("Prev_Temp")
            TempRH = ReturnReader("RH")
            TempPrevRH = ReturnReader("Prev_RH")
            TempWind = ReturnReader("Wind")
            TempPrevWind = ReturnReader("Prev_Wind")
            TempHrsInSun = ReturnReader("HrsInSun")
            TempPrevHrsInSun = ReturnReader("Prev_HrsInSun")
            TempStorms = ReturnReader("StormExposure")
            TempMinNightTemp = ReturnReader("MinNightTemp")
            TempHrsStanding = ReturnReader("HrsStanding")
            TempNumPosChanges = ReturnReader("NumPositionChanges")
            TempFlatDist = ReturnReader("FlatDistance")
            TempSlopedDist = ReturnReader("SlopedDistance")
            TempMudDepth = ReturnReader("MudDepth")
            ' CInt rounds to the nearest whole number, with halves going to the even neighbour. A
            ' stored 12.5 becomes 12 and 13.5 becomes 14, so the Single holds only whole values.
            TempRainfall = CInt(ReturnReader("Rainfall"))

            ' The Loc constructor takes 22 positional arguments. Reordering its parameters without
            ' changing this call would silently swap values, because most of them are Single.
            ' Groups are then fetched by location name while this reader is still open on the
            ' shared connection.
            Dim TempLoc As New Loc(TempLocName, TempEnvTemplateName, TempActTemplateName, TempLocType, TempAnimalType, TempDaysInCycle, _
                                   TempTemp, TempPrevTemp, TempRH, TempPrevRH, TempWind, TempPrevWind, TempHrsInSun, TempPrevHrsInSun, _
                                   TempStorms, TempMinNightTemp, TempHrsStanding, TempNumPosChanges, TempFlatDist, TempSlopedDist, _
                                   TempMudDepth, CInt(TempRainfall))

            'Get the Groups for this location
            TempLoc.Replace_All_Groups(FarmDB_Get_Groups(TempLocName))

            returnVal.Add(TempLoc)

        Loop
        Finally
            ' Closing the reader here releases the shared connection for the next query the caller
            ' runs.
            ReturnReader.Close()
            LocationCmd.Dispose()
        End Try

        ReturnReader = Nothing
        LocationCmd = Nothing

        ' The returned list contains new Loc objects, and none of them has been added to Farm yet.
        Return returnVal
    End Function

#End Region

End Module

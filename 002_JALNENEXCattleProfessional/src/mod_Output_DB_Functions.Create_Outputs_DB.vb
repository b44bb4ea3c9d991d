Partial Module mod_Output_DB_Functions

    ''' <summary>
    ''' Replaces the file at FilePathAndName with a new password-protected Jet database. It writes a
    ''' single Info row holding FarmName, the file version and the creation time, then creates the
    ''' per-animal output tables and the farm feed and composite-feed tables. Every statement runs
    ''' in one transaction that is committed at the end. Any existing file at the path is deleted
    ''' first. The module-level values DB_Provider and FarmFilePwd must already be set. A failing
    ''' statement raises an ApplicationException.
    ''' </summary>
    Public Sub Create_Outputs_DB(FilePathAndName As String, FarmName As String)
        '*****************************************************************************************************
        'This subroutine creates the Outputs DB file and the tables within it.
        '*****************************************************************************************************

        Dim cat As ADOX.Catalog
        ' Assigned once, just before cat.Create, and read only there. The string that opens
        ' cnOutputs is built separately further down rather than from this variable. A change to
        ' the provider, the path handling or the password therefore has to be made in both places.
        ' Otherwise the file is created with one setting and opened with another, and Open fails
        ' before any table exists.
        Dim sConnection As String
        ' One connection carries every statement in the method, from the first CREATE TABLE to the
        ' Commit. It is opened once, before the Try, and closed only in the Finally at the end.
        ' Any new statement must run on this connection so that it joins the same transaction.
        Dim cnOutputs As System.Data.OleDb.OleDbConnection
        ' The one command object is created before the Try and disposed in the Finally. Nothing
        ' else in the method creates a command, so its Transaction property, set once, covers
        ' every execution.
        Dim cmd As System.Data.OleDb.OleDbCommand
        ' Assigned inside the Try by BeginTransaction. It is read again only in the Commit block
        ' at the end. If BeginTransaction throws, tran stays Nothing, and the Finally does not
        ' touch it, so no second exception arises there.
        Dim tran As System.Data.OleDb.OleDbTransaction
        ' Each CREATE TABLE overwrites this variable, so at any moment it holds only the latest
        ' statement. The thrown ApplicationException carries just the provider's message, not the
        ' SQL. When a table fails to build, a debugger stopped in one of the Catch blocks can read
        ' the failing statement from here.
        Dim sTableCommand As String
        ' Used only for the single INSERT into Info. The CREATE TABLE text lives in sTableCommand,
        ' so the insert and the table definitions never overwrite each other.
        Dim SqlCmd As String
        ' Every "Catch ex" below reuses this variable instead of declaring a new one, because in
        ' Visual Basic a Catch that names an existing local assigns the exception to it. If this
        ' declaration is removed, each Catch must become "Catch ex As Exception" or the method no
        ' longer compiles.
        Dim ex As Exception

        'Remove the existing file before creating the new one.
        If System.IO.File.Exists(FilePathAndName) Then System.IO.File.Delete(FilePathAndName)

        'Create the blank outputs DB file.
        cat = New ADOX.Catalog
        ' FarmFilePwd must be the same value later used to open this file; a connection string
        ' with any other password will not open it. DB_Provider is joined directly to "Data
        ' Source=" with nothing in between, so it must end with its own separator.
        sConnection = DB_Provider & "Data Source=" & FilePathAndName & "; Jet OLEDB:Engine Type=5; Jet OLEDB:Database Password=" & FarmFilePwd
        ' Catalog.Create will not create over an existing file, which is why any old file is
        ' deleted first. The password and engine type given here are written into the new file.
        ' The connection opened below only has to repeat the password, not the engine type.
        cat.Create(sConnection)
        ' Only the file itself is needed from the catalog; all further work goes through the OleDb
        ' connection below.
        If System.Runtime.InteropServices.Marshal.IsComObject(cat) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(cat)
        ' FinalReleaseComObject has already dropped the COM reference, and clearing the variable
        ' keeps it from being touched again. Catalog.Create leaves the catalog holding a
        ' connection to the new file. Letting it go here means the file is no longer held by ADOX
        ' when the existence check and the OleDb connection below reach it.
        cat = Nothing

        ' This guards the creation step. If no file appears at the path, the method fails here
        ' with the path in the message, before any connection is attempted.
        If Not System.IO.File.Exists(FilePathAndName) Then
            'There is a problem creating the outputs file.
            Throw New ApplicationException("Unable to create Outputs DB File:  " & FilePathAndName & ".")
        End If

        'Establish object variables.       
        cnOutputs = New System.Data.OleDb.OleDbConnection(DB_Provider & "Data Source=" & FilePathAndName & _
            ";Jet OLEDB:Database Password=" & FarmFilePwd)

        ' This one command object serves every statement in the method, and that is what carries
        ' the transaction from the first CREATE TABLE to the last. Between executions only
        ' CommandText really changes; Connection is set again each time, but always to the same
        ' connection.
        cmd = New System.Data.OleDb.OleDbCommand

        'Open the connection to the database.
        cnOutputs.Open()
        ' The Finally of this Try disposes cmd and closes cnOutputs on every path out, both normal
        ' and thrown. Exceptions raised before this point (from File.Delete, cat.Create, the
        ' existence check or cnOutputs.Open) are not wrapped here and reach the caller as whatever
        ' type they were raised as. A file created by cat.Create is left on disk if a later step
        ' fails, because nothing here deletes it. A repeat call clears it through the delete at
        ' the top.
        Try
        'Create a transaction.
        tran = cnOutputs.BeginTransaction(IsolationLevel.ReadCommitted)

        ' Info has no key and receives exactly one row, written just below, so a freshly created
        ' file always holds a single Info row.
        sTableCommand = "CREATE TABLE Info(FarmName STRING, OutputFileVersion INTEGER, CreationDate DATE)"

        'Assign the transaction that the command will run under, if necessary.
        With cmd
            ' The Connection is assigned here and again in every later With block. Because cmd
            ' never changes connection, these later assignments always set the same value.
            .Connection = cnOutputs
            ' The transaction is assigned only here, yet every later statement runs under it
            ' because the same cmd object is reused to the end of the method. OleDb will not
            ' execute a command on a connection with a pending transaction unless the command's
            ' Transaction is that transaction. Any new command object added below must be given
            ' tran as well.
            .Transaction = tran
            ' The Jet provider runs one SQL statement per command, so the tables cannot be batched
            ' into one CommandText joined by semicolons. That is why each table gets its own
            ' assignment and execution.
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' The row count that ExecuteNonQuery returns is not read, here or after any later
                ' statement. Success is judged only by whether an exception is raised. For CREATE
                ' TABLE the count carries nothing useful anyway.
                .ExecuteNonQuery()
            Catch ex
                ' Only the message text is kept. The original exception's type, inner exception
                ' and stack trace are not passed on, so every failing statement reaches the caller
                ' as an ApplicationException. The same handling is repeated after each statement
                ' below.
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' FarmName is placed straight into the SQL text, so each single quote is doubled to keep
        ' it inside the literal. For example, Hill's Farm is sent as 'Hill''s Farm'. An empty
        ' FarmName is stored as an empty string, not as Null.
        SqlCmd = "INSERT INTO Info (FarmName, OutputFileVersion, CreationDate) " & _
            "VALUES ('" & Replace(FarmName, "'", "''") & "', " & 5 & ", #" & _
            To_US_Date_Format(Now) & "#)"

        ' The insert runs on the same cmd and therefore under tran. The Info row becomes durable
        ' only when the Commit at the end succeeds.
        With cmd
            .Connection = cnOutputs
            ' The version is the literal 5 joined into the SQL text, and CreationDate comes from
            ' Now, the local clock at the moment the statement is built. Files built before and
            ' after a change to the table layout carry the same stored version unless this literal
            ' is changed along with it. The date text sits between # marks, so To_US_Date_Format
            ' must return something Jet accepts as a date literal; otherwise the insert fails.
            .CommandText = SqlCmd

            'Execute the command.
            Try
                ' This insert must come after CREATE TABLE Info. None of the other tables refers
                ' to another, so the order of the CREATE TABLE statements that follow does not
                ' matter.
                .ExecuteNonQuery()
            Catch ex
                ' A failure of the insert, for example a date string Jet cannot read, surfaces
                ' here as an ApplicationException holding only the provider's text. At that point
                ' the Info table exists but the other tables do not, and the file stays on disk
                ' with that partial content pending in the transaction.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' Every per-animal table starts with the same three columns: LocationName, CattleName and
        ' CaptureDate. They are the only columns that tie a row here to the matching rows in the
        ' output tables below. No key, index or uniqueness is declared anywhere, so nothing in the
        ' file stops two rows from carrying the same three values.
        sTableCommand = "CREATE TABLE Cattle_Inputs(LocationName STRING, CattleName STRING, CaptureDate DATE, AnimalType STRING, Meat_Breed BIT, " & _
            "NumAnimals SINGLE, Age SINGLE, DaysPreg SINGLE, DaysSinceCalving SINGLE, CalvingInterval SINGLE, CBW SINGLE, " & _
            "AOFC SINGLE, MilkProduction SINGLE, MilkFat SINGLE, MilkProtein SINGLE, MilkLactose SINGLE, " & _
            "IOFC_Calculation STRING, Actual_MilkProduction SINGLE, " & _
            "Actual_MilkFat SINGLE, Actual_MilkProtein SINGLE, Actual_MilkLactose SINGLE, " & _
            "RelativeMilkProd SINGLE, BCS9 SINGLE, BCS5 SINGLE, " & _
            "Target_BCS9 SINGLE, Target_BCS5 SINGLE, DaysToReachTargetBCS SINGLE, " & _
            "BreedType STRING, BreedingSystem STRING, Breed_1 STRING, Breed_2 STRING, Breed_3 STRING, " & _
            "Additive STRING, HairDepth SINGLE, CoatCondition STRING, Panting STRING, Temp SINGLE, Prev_Temp SINGLE, " & _
            "RH SINGLE, Prev_RH SINGLE, Wind SINGLE, Prev_Wind SINGLE, HrsInSun SINGLE, Prev_HrsInSun SINGLE, " & _
            "StormExposure SINGLE, MinNightTemp SINGLE, HrsStanding SINGLE, " & _
            "NumPositionChanges SINGLE, FlatDistance SINGLE, SlopedDistance SINGLE, MudDepth SINGLE, Rainfall INTEGER," & _
            "CleanWool INTEGER, MeanSBW SINGLE, MeanFBW SINGLE, MatureSBW SINGLE, MatureFBW SINGLE, " & _
            "PeriodDate_Start STRING, PeriodDate_End STRING, PeriodInSBW SINGLE, PeriodOutSBW SINGLE, " & _
            "PeriodInFBW SINGLE, PeriodOutFBW SINGLE, " & _
            "FinalSBW SINGLE, FinalFBW SINGLE, DaysInPeriod SINGLE, ADG SINGLE, FinalBodyFat SINGLE)"

        ' Cattle_Inputs mixes more types than any other per-animal table: STRING, BIT
        ' (Meat_Breed), DATE, SINGLE and INTEGER. Rainfall and CleanWool are INTEGER, which in Jet
        ' DDL is a whole-number Long, unlike the SINGLE columns around them. PeriodDate_Start and
        ' PeriodDate_End are STRING, not DATE like CaptureDate. Comparing or sorting them in SQL
        ' works on text, so "10/01" sorts before "9/30".
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' This is the widest of the input-side tables. If a name in its column list
                ' repeats an earlier one, the whole CREATE TABLE fails here, because Jet compares
                ' names without regard to case. Nothing after this point then runs.
                .ExecuteNonQuery()
            Catch ex
                ' The message is passed on unchanged, so it is the provider's own wording that the
                ' caller sees for a failed Cattle_Inputs definition.
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' Rations is the one per-animal table that also carries feed identity columns (FeedName,
        ' Source, SourceID, Mill_ID), giving eight columns in all. Each row pairs an animal's
        ' three leading columns with one feed and a DMFed value. It has a single CaptureDate
        ' column, so that one value has to serve both the animal side and any match against the
        ' feed tables' CaptureDate.
        sTableCommand = "CREATE TABLE Rations(LocationName STRING, CattleName STRING, CaptureDate DATE, FeedName STRING, " & _
            "Source STRING, SourceID STRING, Mill_ID STRING, DMFed SINGLE)"

        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' A column added to Rations belongs at the end, after DMFed. Code that writes
                ' these rows by position then keeps working for the existing eight columns.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' SINGLE columns are 4-byte floating-point values that hold about 7 significant digits. A
        ' value such as 12345.678 is kept as about 12345.68, so anything needing more precision
        ' loses it when stored.
        sTableCommand = "CREATE TABLE Cattle_General_Outputs(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "Breed_NEm SINGLE, Breed_BirthWt SINGLE, Breed_PeakMilk SINGLE, Breed_MilkFat SINGLE, " & _
            "Breed_MilkProtein SINGLE, Breed_Target1stBreeding SINGLE, Breed_HideThickness SINGLE, " & _
            "CETI SINGLE, PETI SINGLE, WOL SINGLE, " & _
            "LactNum SINGLE, DaysAt1stBreeding SINGLE, " & _
            "NELact_to_MELact_Dairy SINGLE, NELact_to_MELact SINGLE, " & _
            "NPLact_to_MPLact SINGLE, peNDF_Req SINGLE, peNDF_Capacity SINGLE, peNDF_Balance SINGLE, per_peNDF_Req SINGLE)"

        ' Cattle_General_Outputs keeps peNDF figures as Req, Capacity and Balance, followed by
        ' per_peNDF_Req. Here the per_ prefix goes in front of the whole name, as it does for
        ' per_Ca_Req in the mineral table. Code that derives one name from another has to follow
        ' that placement.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' Total_DE_Conc in this table has the same name as a column in GIT_1. Each Diet_ measure
        ' appears twice, once plain and once with _Conc, except that the plain Diet_ group is
        ' ordered MEng, NEl, NEg, NEm while the Total_ group is DE, MEng, NEm, NEl, NEg. Writing
        ' by position has to follow each group's own order.
        sTableCommand = "CREATE TABLE Cattle_Energy_Calcs(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "Total_DE_Conc SINGLE, Total_MEng_Conc SINGLE, Total_NEm_Conc SINGLE, Total_NEl_Conc SINGLE, Total_NEg_Conc SINGLE, " & _
            "Diet_MEng SINGLE, Diet_NEl SINGLE, Diet_NEg SINGLE, Diet_NEm SINGLE, Diet_MEng_Conc SINGLE, " & _
            "Diet_NEl_Conc SINGLE, Diet_NEg_Conc SINGLE, Diet_NEm_Conc SINGLE)"

        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' If this statement fails, Info, Cattle_Inputs, Rations and Cattle_General_Outputs
                ' have already been run under tran, and no later table is attempted.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' The amino-acid columns here, and in every table below, follow one fixed order: MET, LYS,
        ' ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP. Adding an amino acid means extending every such
        ' block in the same position.
        sTableCommand = "CREATE TABLE Cattle_Protein_Maintenance(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "Net_Urinary_Protein_Req SINGLE, Met_Urinary_Protein_Req SINGLE, " & _
            "Net_Scurf_Protein_Req SINGLE, Met_Scurf_Protein_Req SINGLE, " & _
            "Metabolic_Fecal_Protein_Req SINGLE, Total_MP_Maintenance_Req SINGLE, " & _
            "MET_Abs SINGLE, " & _
            "LYS_Abs SINGLE, ARG_Abs SINGLE, " & _
            "THR_Abs SINGLE, LEU_Abs SINGLE, ILE_Abs SINGLE, VAL_Abs SINGLE, " & _
            "HIS_Abs SINGLE, PHE_Abs SINGLE, TRP_Abs SINGLE, " & _
            "ABS_AA_Maint_Req_MET SINGLE, " & _
            "ABS_AA_Maint_Req_LYS SINGLE, ABS_AA_Maint_Req_ARG SINGLE, ABS_AA_Maint_Req_THR SINGLE, " & _
            "ABS_AA_Maint_Req_LEU SINGLE, ABS_AA_Maint_Req_ILE SINGLE, ABS_AA_Maint_Req_VAL SINGLE, " & _
            "ABS_AA_Maint_Req_HIS SINGLE, ABS_AA_Maint_Req_PHE SINGLE, ABS_AA_Maint_Req_TRP SINGLE)"

        ' Absorbed amino acids here are named with the acid first, as in MET_Abs. LowerTract_2
        ' names its absorbed values with the acid last, as in AA_Abs_MET. Both forms follow the
        ' fixed acid order, but a query touching both tables cannot reuse one naming pattern.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' A failure here stops the build before either balance table exists. The protein
                ' requirement data, and everything after it, is then absent from the file.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' The Total, Maint, Preg, Lact and Growth groups each have Supply, Req and Bal columns.
        ' Reserves has only Req and Bal, and MP_Des_Reserves_Req stands alone. Code that builds
        ' column names by pattern must allow for those two exceptions.
        sTableCommand = "CREATE TABLE Cattle_Protein_Balance(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "MP_Total_Supply SINGLE, MP_Total_Req SINGLE, MP_Total_Bal SINGLE, " & _
            "MP_Maint_Supply SINGLE, MP_Maint_Req SINGLE, MP_Maint_Bal SINGLE, " & _
            "MP_Preg_Supply SINGLE, MP_Preg_Req SINGLE, MP_Preg_Bal SINGLE, " & _
            "MP_Lact_Supply SINGLE, MP_Lact_Req SINGLE, MP_Lact_Bal SINGLE, " & _
            "MP_Growth_Supply SINGLE, MP_Growth_Req SINGLE, MP_Growth_Bal SINGLE, " & _
            "MP_Reserves_Req SINGLE, MP_Reserves_Bal SINGLE, " & _
            "MP_Des_Reserves_Req SINGLE, " & _
            "Excess_MP_N SINGLE, Total_N SINGLE, Urea_Cost SINGLE, " & _
            "per_LYS_Allowable_Milk_Prt SINGLE, per_MET_Allowable_Milk_Prt SINGLE, per_LYS_MET_Limited_Milk_Prt SINGLE, " & _
            "Inputted_Milk_Protein SINGLE, LYS_Allowable_Milk_Prt SINGLE, MET_Allowable_Milk_Prt SINGLE, " & _
            "LYS_MET_Limited_Milk_Prt SINGLE, " & _
            "MP_AllowableMilk SINGLE, MP_AllowableECM SINGLE, MP_AllowableMilk_wo_Reserves SINGLE, " & _
            "MP_AllowableGain SINGLE, MP_AllowableGain_w_Conceptus SINGLE)"

        ' Besides the Supply/Req/Bal groups, this table holds LYS and MET allowable-milk figures
        ' twice: once as plain values and once with a per_ prefix, and in the order LYS, MET, then
        ' LYS_MET_Limited. That is the reverse of the MET-first order the amino-acid column blocks
        ' use elsewhere.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' NE_Req in this table has the same name as NE_Req in Uterus and MG, and MEng and ME both
        ' appear as prefixes in this file (ME_Req here, MEng_Req in Uterus). The two are different
        ' names to Jet, so a query that mixes them must spell each one exactly as its own table
        ' does.
        sTableCommand = "CREATE TABLE Cattle_Energy_Maintenance(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "Basal_NE_Req SINGLE, Adjust_Body_Comp SINGLE, Basal_NE_Req_BC_Adjusted SINGLE, " & _
            "Adjust_Prev_Temp SINGLE, Basal_NE_Req_BC_Temp_Adjusted SINGLE, " & _
            "Adjust_Standing SINGLE, Adjust_Position_Changes SINGLE, Adjust_Flat_Dist SINGLE, Adjust_Sloped_Dist SINGLE, " & _
            "Total_Activity_Energy SINGLE, NE_Req_wo_Stress SINGLE, Ionophore_Factor SINGLE, " & _
            "No_Stress_Feed_For_Maint SINGLE, NE_Retained SINGLE, " & _
            "Surface_Area SINGLE, Heat_Production SINGLE, Heat_Production_per_sq_m SINGLE, " & _
            "ExtInsul_Wind SINGLE, ExtInsul_HairDepth SINGLE, " & _
            "ExtInsul_CoatCond SINGLE, ExtInsul_HideThickness SINGLE, " & _
            "Total_Ext_Insul SINGLE, Tissue_Insul SINGLE, Total_Insul SINGLE, " & _
            "LCT SINGLE, Cold_Stress_ME_Req SINGLE, km SINGLE, Cold_Stress_NE_Req SINGLE, NE_Req_Cold_Stress SINGLE, " & _
            "Bos_Taurus_HS_Adjust SINGLE, Bos_Indicus_HS_Adjust SINGLE, " & _
            "Heat_Stress_NE_Req_Factor SINGLE, NE_Req_Heat_Stress SINGLE, " & _
            "NE_Req SINGLE, ME_Req_wo_Urea_Cost SINGLE, ME_Req SINGLE, Feed_for_Maintenance SINGLE)"

        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' This is one of the larger animal tables. A new column here still counts against
                ' Jet's per-table field limit, described at GIT_1.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' Unlike the protein balance table, the reserves group here has a Supply column
        ' (MEng_Reserves_Supply). Energy and protein rows therefore cannot be written from one
        ' shared column list.
        sTableCommand = "CREATE TABLE Cattle_Energy_Balance(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "MEng_Total_Supply SINGLE, MEng_Total_Req SINGLE, MEng_Total_Bal SINGLE, " & _
            "MEng_Maint_Supply SINGLE, MEng_Maint_Req SINGLE, MEng_Maint_Bal SINGLE, " & _
            "MEng_Preg_Supply SINGLE, MEng_Preg_Req SINGLE, MEng_Preg_Bal SINGLE, " & _
            "MEng_Lact_Supply SINGLE, MEng_Lact_Req SINGLE, MEng_Lact_Bal SINGLE, " & _
            "MEng_Growth_Supply SINGLE, MEng_Growth_Req SINGLE, MEng_Growth_Bal SINGLE, " & _
            "MEng_Des_Reserves_Req SINGLE, " & _
            "MEng_Reserves_Supply SINGLE, MEng_Reserves_Req SINGLE, MEng_Reserves_Bal SINGLE, " & _
            "ME_AllowableMilk SINGLE, ME_AllowableECM SINGLE, ME_AllowableMilk_wo_Reserves SINGLE, " & _
            "ME_AllowableGain SINGLE, ME_AllowableGain_w_Conceptus SINGLE)"

        ' The reserves columns are ordered differently from the protein table. Here
        ' MEng_Des_Reserves_Req comes before the Reserves group, while in Cattle_Protein_Balance
        ' MP_Des_Reserves_Req comes after MP_Reserves_Bal. Code that fills both tables by position
        ' must use a separate order for each.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' If the energy balance table fails to build, the reserves-balance projections and
                ' every later table are not attempted.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' After the three leading columns come four blocks of the same eight measures, suffixed
        ' Current, 30d, 60d and 90d, for 35 columns in all. Another projection horizon would add
        ' another block of eight.
        sTableCommand = "CREATE TABLE Cattle_Reserves_Balance(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "MEng_Balance_Pre_Reserves SINGLE, MEng_Balance SINGLE, BCS_Change_Energy_Req SINGLE, Days_To_Change_BCS SINGLE, " & _
            "BCS_Proj_MEng_Current SINGLE, BCS_Proj_NE_Current SINGLE, " & _
            "BCS_Proj_Fat_Flux_Current SINGLE, BCS_Proj_EB_Fat_Current SINGLE, " & _
            "BCS_Proj_EBW_Adj_to_BCS5_Current SINGLE, BCS_Proj_EB_Fat_Proportion_Current SINGLE, " & _
            "BCS_Proj_BCS9_Current SINGLE, BCS_Proj_BCS5_Current SINGLE, " & _
            "BCS_Proj_MEng_30d SINGLE, BCS_Proj_NE_30d SINGLE, " & _
            "BCS_Proj_Fat_Flux_30d SINGLE, BCS_Proj_EB_Fat_30d SINGLE, " & _
            "BCS_Proj_EBW_Adj_to_BCS5_30d SINGLE, BCS_Proj_EB_Fat_Proportion_30d SINGLE, " & _
            "BCS_Proj_BCS9_30d SINGLE, BCS_Proj_BCS5_30d SINGLE, " & _
            "BCS_Proj_MEng_60d SINGLE, BCS_Proj_NE_60d SINGLE, " & _
            "BCS_Proj_Fat_Flux_60d SINGLE, BCS_Proj_EB_Fat_60d SINGLE, " & _
            "BCS_Proj_EBW_Adj_to_BCS5_60d SINGLE, BCS_Proj_EB_Fat_Proportion_60d SINGLE, " & _
            "BCS_Proj_BCS9_60d SINGLE, BCS_Proj_BCS5_60d SINGLE, " & _
            "BCS_Proj_MEng_90d SINGLE, BCS_Proj_NE_90d SINGLE, " & _
            "BCS_Proj_Fat_Flux_90d SINGLE, BCS_Proj_EB_Fat_90d SINGLE, " & _
            "BCS_Proj_EBW_Adj_to_BCS5_90d SINGLE, BCS_Proj_EB_Fat_Proportion_90d SINGLE, " & _
            "BCS_Proj_BCS9_90d SINGLE, BCS_Proj_BCS5_90d SINGLE)"

        ' Within each horizon block the eight measures keep one order: MEng, NE, Fat_Flux, EB_Fat,
        ' EBW_Adj_to_BCS5, EB_Fat_Proportion, BCS9, BCS5. An index into the table can be worked
        ' out as 7 + block × 8 + measure, with blocks 0 to 3 for Current, 30d, 60d and 90d. For
        ' example, BCS_Proj_BCS9_60d is block 2, measure 6, at zero-based column 7 + 16 + 6 = 29.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' All 35 columns of this table are fixed here. A row written with fewer values
                ' must name its columns, since nothing in the definition supplies defaults.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' Seventeen nutrients appear in one fixed order: Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn,
        ' Se, Co, I, VitA, VitD, VitE. That order repeats for Fecal, Urine, Misc, Sweat, Maint,
        ' Total, Balance and per_, giving 136 columns. With the two DCAD columns and the three
        ' leading ones, the table has 141 columns.
        sTableCommand = "CREATE TABLE Cattle_Min_Reqs_and_Balance(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "Ca_Fecal_Req SINGLE, P_Fecal_Req SINGLE, Mg_Fecal_Req SINGLE, " & _
            "K_Fecal_Req SINGLE, S_Fecal_Req SINGLE, Na_Fecal_Req SINGLE, " & _
            "Cl_Fecal_Req SINGLE, Fe_Fecal_Req SINGLE, Zn_Fecal_Req SINGLE, " & _
            "Cu_Fecal_Req SINGLE, Mn_Fecal_Req SINGLE, Se_Fecal_Req SINGLE, " & _
            "Co_Fecal_Req SINGLE, I_Fecal_Req SINGLE, VitA_Fecal_Req SINGLE, " & _
            "VitD_Fecal_Req SINGLE, VitE_Fecal_Req SINGLE, " & _
            "Ca_Urine_Req SINGLE, P_Urine_Req SINGLE, Mg_Urine_Req SINGLE, " & _
            "K_Urine_Req SINGLE, S_Urine_Req SINGLE, Na_Urine_Req SINGLE, " & _
            "Cl_Urine_Req SINGLE, Fe_Urine_Req SINGLE, Zn_Urine_Req SINGLE, " & _
            "Cu_Urine_Req SINGLE, Mn_Urine_Req SINGLE, Se_Urine_Req SINGLE, " & _
            "Co_Urine_Req SINGLE, I_Urine_Req SINGLE, VitA_Urine_Req SINGLE, " & _
            "VitD_Urine_Req SINGLE, VitE_Urine_Req SINGLE, " & _
            "Ca_Misc_Req SINGLE, P_Misc_Req SINGLE, Mg_Misc_Req SINGLE, " & _
            "K_Misc_Req SINGLE, S_Misc_Req SINGLE, Na_Misc_Req SINGLE, Cl_Misc_Req SINGLE, " & _
            "Fe_Misc_Req SINGLE, Zn_Misc_Req SINGLE, Cu_Misc_Req SINGLE, Mn_Misc_Req SINGLE, Se_Misc_Req SINGLE, " & _
            "Co_Misc_Req SINGLE, I_Misc_Req SINGLE, VitA_Misc_Req SINGLE, VitD_Misc_Req SINGLE, VitE_Misc_Req SINGLE, " & _
            "Ca_Sweat_Req SINGLE, P_Sweat_Req SINGLE, Mg_Sweat_Req SINGLE, K_Sweat_Req SINGLE, " & _
            "S_Sweat_Req SINGLE, Na_Sweat_Req SINGLE, Cl_Sweat_Req SINGLE, Fe_Sweat_Req SINGLE, " & _
            "Zn_Sweat_Req SINGLE, Cu_Sweat_Req SINGLE, Mn_Sweat_Req SINGLE, Se_Sweat_Req SINGLE, " & _
            "Co_Sweat_Req SINGLE, I_Sweat_Req SINGLE, VitA_Sweat_Req SINGLE, VitD_Sweat_Req SINGLE, " & _
            "VitE_Sweat_Req SINGLE, " & _
            "Ca_Maint_Req SINGLE, P_Maint_Req SINGLE, Mg_Maint_Req SINGLE, K_Maint_Req SINGLE, S_Maint_Req SINGLE, " & _
            "Na_Maint_Req SINGLE, Cl_Maint_Req SINGLE, Fe_Maint_Req SINGLE, Zn_Maint_Req SINGLE, Cu_Maint_Req SINGLE, " & _
            "Mn_Maint_Req SINGLE, Se_Maint_Req SINGLE, Co_Maint_Req SINGLE, I_Maint_Req SINGLE, VitA_Maint_Req SINGLE, " & _
            "VitD_Maint_Req SINGLE, VitE_Maint_Req SINGLE, " & _
            "Total_Ca_Req SINGLE, Total_P_Req SINGLE, Total_Mg_Req SINGLE, " & _
            "Total_K_Req SINGLE, Total_S_Req SINGLE, Total_Na_Req SINGLE, Total_Cl_Req SINGLE, " & _
            "Total_Fe_Req SINGLE, Total_Zn_Req SINGLE, Total_Cu_Req SINGLE, Total_Mn_Req SINGLE, " & _
            "Total_Se_Req SINGLE, Total_Co_Req SINGLE, Total_I_Req SINGLE, " & _
            "Total_VitA_Req SINGLE, Total_VitD_Req SINGLE, Total_VitE_Req SINGLE, " & _
            "Ca_Balance SINGLE, P_Balance SINGLE, Mg_Balance SINGLE, K_Balance SINGLE, S_Balance SINGLE, " & _
            "Na_Balance SINGLE, Cl_Balance SINGLE, " & _
            "Fe_Balance SINGLE, Zn_Balance SINGLE, Cu_Balance SINGLE, Mn_Balance SINGLE, Se_Balance SINGLE, " & _
            "Co_Balance SINGLE, I_Balance SINGLE, VitA_Balance SINGLE, VitD_Balance SINGLE, VitE_Balance SINGLE, " & _
            "DCAD1 SINGLE, DCAD2 SINGLE, " & _
            "per_Ca_Req SINGLE, per_P_Req SINGLE, per_Mg_Req SINGLE, per_K_Req SINGLE, per_S_Req SINGLE, per_Na_Req SINGLE, " & _
            "per_Cl_Req SINGLE, per_Fe_Req SINGLE, per_Zn_Req SINGLE, per_Cu_Req SINGLE, per_Mn_Req SINGLE, per_Se_Req SINGLE, " & _
            "per_Co_Req SINGLE, per_I_Req SINGLE, per_VitA_Req SINGLE, per_VitD_Req SINGLE, per_VitE_Req SINGLE)"

        ' The mineral table uses three naming shapes. The loss blocks put the nutrient first
        ' (Ca_Fecal_Req), the Total block puts it second (Total_Ca_Req), and the percentage block
        ' uses a prefix (per_Ca_Req). DCAD1 and DCAD2 sit between the Balance block and the per_
        ' block, so a loop over the 17-nutrient blocks must step over those two columns before the
        ' per_ block.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' At 141 columns this table is well inside Jet's per-table field limit, but an
                ' eighteenth nutrient would add eight columns, one to each block, to reach 149.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' Each animal class has a pair of columns, Base and Corrected, placed after the single
        ' factor columns. PredDMI and PredDMI_NRC are separate columns from those pairs.
        sTableCommand = "CREATE TABLE Cattle_Pred_DMI(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "PredDMI_LT_20_Factor SINGLE, " & _
            "PredDMI_GT_20_wo_NightCooling_Factor SINGLE, " & _
            "PredDMI_GT_20_w_NightCooling_Factor SINGLE, " & _
            "PredDMI_MudDepth_Factor SINGLE, " & _
            "PredDMI_Age_Factor SINGLE, " & _
            "PredDMI_NE_Factor SINGLE, " & _
            "PredDMI_Lact_Dairy_Lag_Factor SINGLE, " & _
            "PredDMI_Breed_Factor SINGLE, " & _
            "PredDMI_BodyFat_Factor SINGLE, " & _
            "PredDMI_Implant_Factor SINGLE, PredDMI_Feedlot_Factor SINGLE, " & _
            "PredDMI_BeefHeifers_LT_210_Base SINGLE, PredDMI_BeefHeifers_LT_210_Corrected SINGLE, " & _
            "PredDMI_BeefHeifers_GT_210_Base SINGLE, PredDMI_BeefHeifers_GT_210_Corrected SINGLE, " & _
            "PredDMI_BeefCows_1stThird_Base SINGLE, PredDMI_BeefCows_1stThird_Corrected SINGLE, " & _
            "PredDMI_BeefCows_2ndThird_Base SINGLE, PredDMI_BeefCows_2ndThird_Corrected SINGLE, " & _
            "PredDMI_DairyHeifers_LT_210_Base SINGLE, PredDMI_DairyHeifers_LT_210_Corrected SINGLE, " & _
            "PredDMI_DairyHeifers_GT_210_Base SINGLE, PredDMI_DairyHeifers_GT_210_Corrected SINGLE, " & _
            "PredDMI_LactDairy_Base SINGLE, PredDMI_LactDairy_Corrected SINGLE, " & _
            "PredDMI_LactDry_Base SINGLE, PredDMI_LactDry_Corrected SINGLE, " & _
            "PredDMI_LactCross_Base SINGLE, PredDMI_LactCross_Corrected SINGLE, PredDMI SINGLE, PredDMI_NRC SINGLE, " & _
            "AvgFeedlot_DMI SINGLE)"

        ' After the three leading columns come 11 single factor columns, then 9 Base/Corrected
        ' pairs (18 columns), then PredDMI, PredDMI_NRC and AvgFeedlot_DMI. That is 3 + 11 + 18 +
        ' 3 = 35 columns. AvgFeedlot_DMI is the only column here that does not begin with PredDMI.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' A failure in this definition leaves the prediction table and everything after it
                ' unbuilt. The message, as with every table, does not name which table was being
                ' created.
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' This table holds individual and Grp-prefixed values in the same row; there is no
        ' separate table for the Grp figures. The lowercase au column sits among mixed-case names.
        ' Since Jet ignores case in column names, no other column here may be named AU or Au.
        sTableCommand = "CREATE TABLE Cattle_Nutrient_Flows_and_Balances(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "Productive_N SINGLE, Total_N_Intake SINGLE, Productive_P SINGLE, Total_P_Intake SINGLE, " & _
            "WetFecalProduction SINGLE, DryFecalProduction SINGLE, au SINGLE, " & _
            "Urine_DMI_au SINGLE, Urine_CPI_au SINGLE, Urine_Milk_au SINGLE, " & _
            "UrineProduction SINGLE, ManureProduction SINGLE, " & _
            "Fecal_Milk_N SINGLE, Fecal_Growth_N SINGLE, Fecal_Preg_N SINGLE, Fecal_Reserves_N SINGLE, " & _
            "Fecal_Productive_N SINGLE, Fecal_N SINGLE, Urinary_N SINGLE, Manure_N SINGLE, MUN SINGLE, " & _
            "Intake_P SINGLE, Urine_P_Req SINGLE, Lact_P_Req SINGLE, Preg_P_Req SINGLE, Growth_P_Req SINGLE, " & _
            "Net_P_Req SINGLE, Fecal_P SINGLE, Manure_P SINGLE, " & _
            "GrpWetFeces SINGLE, GrpUrine SINGLE, GrpManure SINGLE, " & _
            "GrpFecal_N SINGLE, GrpUrine_N SINGLE, GrpManure_N SINGLE, GrpFecal_P SINGLE, " & _
            "GrpUrine_P SINGLE, GrpManure_P SINGLE)"

        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' A failure here happens before any of the amino-acid, uterus, milk or growth
                ' tables exist.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' This table holds three blocks of ten amino-acid columns: requirement, balance and
        ' percentage of requirement, each in the fixed amino-acid order.
        sTableCommand = "CREATE TABLE Cattle_Amino_Acid_Reqs_and_Balances(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "AA_MP_Req_MET SINGLE, AA_MP_Req_LYS SINGLE, AA_MP_Req_ARG SINGLE, AA_MP_Req_THR SINGLE, AA_MP_Req_LEU SINGLE, AA_MP_Req_ILE SINGLE, " & _
            "AA_MP_Req_VAL SINGLE, AA_MP_Req_HIS SINGLE, AA_MP_Req_PHE SINGLE, AA_MP_Req_TRP SINGLE, " & _
            "AA_MP_Balance_MET SINGLE, AA_MP_Balance_LYS SINGLE, AA_MP_Balance_ARG SINGLE, AA_MP_Balance_THR SINGLE, AA_MP_Balance_LEU SINGLE, " & _
            "AA_MP_Balance_ILE SINGLE, AA_MP_Balance_VAL SINGLE, AA_MP_Balance_HIS SINGLE, AA_MP_Balance_PHE SINGLE, AA_MP_Balance_TRP SINGLE, " & _
            "AA_per_Req_MET SINGLE, AA_per_Req_LYS SINGLE, AA_per_Req_ARG SINGLE, AA_per_Req_THR SINGLE, AA_per_Req_LEU SINGLE, " & _
            "AA_per_Req_ILE SINGLE, AA_per_Req_VAL SINGLE, AA_per_Req_HIS SINGLE, AA_per_Req_PHE SINGLE, AA_per_Req_TRP SINGLE)"

        ' The percentage block here uses AA_per_Req_ as a prefix, not the per_ form used in the
        ' mineral table. All three blocks follow the fixed acid order, so the Nth column of each
        ' block refers to the same acid.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' Cattle_Methane_Prediction is the smallest per-animal table: the three leading columns
        ' plus CH4_MJ, CH4_Mcal and CH4_L, six in all. The three CH4 columns hold the same
        ' quantity in different units and are stored independently, so nothing in the file keeps
        ' them consistent with each other.
        sTableCommand = "CREATE TABLE Cattle_Methane_Prediction(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "CH4_MJ SINGLE, CH4_Mcal SINGLE, CH4_L SINGLE)"

        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' Each later table is created only if this one succeeds, since every Catch
                ' rethrows and ends the method.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' NE_Req, MP_Req, ADG and the mineral _Req columns also appear, under the same names, in
        ' MG and Growth. They are separate data in each table, so a query that joins these tables
        ' must qualify each such column with its table name.
        sTableCommand = "CREATE TABLE Uterus(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "NE_Req_Bell SINGLE, MEng_Req_Bell SINGLE, NP_Req_Bell SINGLE, MP_Req_Bell SINGLE, " & _
            "ADG_Bell SINGLE, CW_Bell SINGLE, NE_Req_BeefNRC SINGLE, MEng_Req_BeefNRC SINGLE, " & _
            "NP_Req_BeefNRC SINGLE, MP_Req_BeefNRC SINGLE, ADG_BeefNRC SINGLE, CW_BeefNRC SINGLE, " & _
            "NE_Req SINGLE, MEng_Req SINGLE, NP_Req SINGLE, MP_Req SINGLE, ADG SINGLE, CW SINGLE, " & _
            "NET_AA_Req_MET SINGLE, NET_AA_Req_LYS SINGLE, NET_AA_Req_ARG SINGLE, NET_AA_Req_THR SINGLE, NET_AA_Req_LEU SINGLE, NET_AA_Req_ILE SINGLE, " & _
            "NET_AA_Req_VAL SINGLE, NET_AA_Req_HIS SINGLE, NET_AA_Req_PHE SINGLE, NET_AA_Req_TRP SINGLE, " & _
            "ABS_AA_Req_MET SINGLE, ABS_AA_Req_LYS SINGLE, ABS_AA_Req_ARG SINGLE, ABS_AA_Req_THR SINGLE, ABS_AA_Req_LEU SINGLE, ABS_AA_Req_ILE SINGLE, " & _
            "ABS_AA_Req_VAL SINGLE, ABS_AA_Req_HIS SINGLE, ABS_AA_Req_PHE SINGLE, ABS_AA_Req_TRP SINGLE, " & _
            "Ca_Req SINGLE, P_Req SINGLE, Mg_Req SINGLE, K_Req SINGLE, S_Req SINGLE, Na_Req SINGLE, Cl_Req SINGLE, " & _
            "Fe_Req SINGLE, Zn_Req SINGLE, Cu_Req SINGLE, Mn_Req SINGLE, Se_Req SINGLE, " & _
            "Co_Req SINGLE, I_Req SINGLE, VitA_Req SINGLE, VitD_Req SINGLE, VitE_Req SINGLE)"

        ' Uterus holds six measures (NE_Req, MEng_Req, NP_Req, MP_Req, ADG, CW) three times over:
        ' suffixed _Bell, suffixed _BeefNRC, and unsuffixed. That makes 18 columns before the
        ' amino-acid and mineral blocks. The unsuffixed set is the one whose names collide with MG
        ' and Growth.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' MG has MilkFat and MilkProduction, the same names as columns in Cattle_Inputs, so a join
        ' with that table needs table-qualified names too. It has a K column as well as K_Req;
        ' they are distinct names to Jet. MilkPerAA covers only MET and LYS, not the full ten-acid
        ' set used by the other amino-acid blocks.
        sTableCommand = "CREATE TABLE MG(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "K SINGLE, PKYD SINGLE, A SINGLE, RawMilk SINGLE, AgeAdjMilk SINGLE, MilkFat SINGLE, " & _
            "MilkTrueProtein SINGLE, MilkProduction SINGLE, Fat_Corrected_Milk SINGLE, " & _
            "Energy_Corrected_Milk SINGLE, NE_Req SINGLE, NP_Req SINGLE, MEng_Req SINGLE, " & _
            "MP_Req SINGLE, Milk_MEng_Conc SINGLE, Milk_MP_Conc SINGLE, " & _
            "NET_AA_Req_MET SINGLE, NET_AA_Req_LYS SINGLE, NET_AA_Req_ARG SINGLE, NET_AA_Req_THR SINGLE, NET_AA_Req_LEU SINGLE, " & _
            "NET_AA_Req_ILE SINGLE, NET_AA_Req_VAL SINGLE, NET_AA_Req_HIS SINGLE, NET_AA_Req_PHE SINGLE, NET_AA_Req_TRP SINGLE, " & _
            "ABS_AA_Req_MET SINGLE, ABS_AA_Req_LYS SINGLE, ABS_AA_Req_ARG SINGLE, " & _
            "ABS_AA_Req_THR SINGLE, ABS_AA_Req_LEU SINGLE, ABS_AA_Req_ILE SINGLE, " & _
            "ABS_AA_Req_VAL SINGLE, ABS_AA_Req_HIS SINGLE, ABS_AA_Req_PHE SINGLE, ABS_AA_Req_TRP SINGLE, " & _
            "MilkPerAA_MET SINGLE, " & _
            "MilkPerAA_LYS SINGLE, " & _
            "Ca_Req SINGLE, P_Req SINGLE, Mg_Req SINGLE, K_Req SINGLE, S_Req SINGLE, " & _
            "Na_Req SINGLE, Cl_Req SINGLE, Fe_Req SINGLE, Zn_Req SINGLE, Cu_Req SINGLE, " & _
            "Mn_Req SINGLE, Se_Req SINGLE, Co_Req SINGLE, I_Req SINGLE, " & _
            "VitA_Req SINGLE, VitD_Req SINGLE, VitE_Req SINGLE)"

        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' If MG fails to build, Growth, Reserves and the digestion and feed tables after
                ' it are not created.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With


        ' These amino-acid columns are spelled Net_AA_ and Abs_AA_, where Uterus and MG use
        ' NET_AA_ and ABS_AA_. Jet column names are not case-sensitive, so either spelling reads
        ' the same column.
        sTableCommand = "CREATE TABLE Growth(LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "RE_wo_Mammogenesis SINGLE, RE_Mammogenesis SINGLE, RE SINGLE, " & _
            "kg SINGLE, MEng_Req SINGLE, NP_Req_wo_Mammogenesis SINGLE, FractionalNP_Req SINGLE, NP_Req_Mammogenesis SINGLE, NP_Req SINGLE, " & _
            "NP_to_MP SINGLE, " & _
            "MP_Req SINGLE, ProteinInGainConc SINGLE, " & _
            "Net_AA_Req_MET SINGLE, Net_AA_Req_LYS SINGLE, Net_AA_Req_ARG SINGLE, " & _
            "Net_AA_Req_THR SINGLE, Net_AA_Req_LEU SINGLE, Net_AA_Req_ILE SINGLE, " & _
            "Net_AA_Req_VAL SINGLE, Net_AA_Req_HIS SINGLE, Net_AA_Req_PHE SINGLE, Net_AA_Req_TRP SINGLE, " & _
            "Abs_AA_Req_MET SINGLE, Abs_AA_Req_LYS SINGLE, Abs_AA_Req_ARG SINGLE, " & _
            "Abs_AA_Req_THR SINGLE, Abs_AA_Req_LEU SINGLE, Abs_AA_Req_ILE SINGLE, " & _
            "Abs_AA_Req_VAL SINGLE, Abs_AA_Req_HIS SINGLE, Abs_AA_Req_PHE SINGLE, Abs_AA_Req_TRP SINGLE, " & _
            "Ca_Req SINGLE, P_Req SINGLE, Mg_Req SINGLE, K_Req SINGLE, S_Req SINGLE, " & _
            "Na_Req SINGLE, Cl_Req SINGLE, Fe_Req SINGLE, Zn_Req SINGLE, Cu_Req SINGLE, " & _
            "Mn_Req SINGLE, Se_Req SINGLE, Co_Req SINGLE, I_Req SINGLE, " & _
            "VitA_Req SINGLE, VitD_Req SINGLE, VitE_Req SINGLE)"

        ' Growth stores two quantities in triples: RE_wo_Mammogenesis, RE_Mammogenesis and RE, and
        ' NP_Req_wo_Mammogenesis, NP_Req_Mammogenesis and NP_Req, with FractionalNP_Req placed
        ' between the last two. The plain RE and NP_Req columns are stored values, not computed by
        ' the database from the other two.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' The gain set ends with Abs_AA columns and the loss set ends with Rel_AA columns. Apart
        ' from that ending, the gain and loss sets use the same names, with Gain or Loss swapped.
        sTableCommand = "CREATE TABLE Reserves (LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "EB_Fat_Prop SINGLE, EB_Protein_Prop SINGLE, EB_Fat SINGLE, EB_Protein SINGLE, EB_Energy SINGLE, " & _
            "EBW_at_BCS5 SINGLE, BCS9_Diff SINGLE, Target_BCS9_Gain SINGLE, Target_BCS5_Gain SINGLE, " & _
            "Target_BCS_Gain_EBW SINGLE, Target_BCS_Gain_Fat_Prop SINGLE, Target_BCS_Gain_Protein_Prop SINGLE, " & _
            "Target_BCS_Gain_Fat SINGLE, Target_BCS_Gain_Protein SINGLE, Target_BCS_Gain_Energy SINGLE, " & _
            "Target_BCS_Gain_EBW_Diff SINGLE, Target_BCS_Gain_Fat_Prop_Diff SINGLE, Target_BCS_Gain_Protein_Prop_Diff SINGLE, " & _
            "Target_BCS_Gain_Fat_Diff SINGLE, Target_BCS_Gain_Protein_Diff SINGLE, Target_BCS_Gain_Energy_Diff SINGLE, " & _
            "Target_BCS_Gain_EBW_Diff_PerDay SINGLE, Target_BCS_Gain_Fat_Prop_Diff_PerDay SINGLE, " & _
            "Target_BCS_Gain_Protein_Prop_Diff_PerDay SINGLE, Target_BCS_Gain_Fat_Diff_PerDay SINGLE, " & _
            "Target_BCS_Gain_Protein_Diff_PerDay SINGLE, Target_BCS_Gain_Energy_Diff_PerDay SINGLE, " & _
            "Target_BCS_Gain_MP_Diff_PerDay SINGLE, " & _
            "Target_BCS_Gain_Abs_AA_MET SINGLE, Target_BCS_Gain_Abs_AA_LYS SINGLE, Target_BCS_Gain_Abs_AA_ARG SINGLE, " & _
            "Target_BCS_Gain_Abs_AA_THR SINGLE, Target_BCS_Gain_Abs_AA_LEU SINGLE, Target_BCS_Gain_Abs_AA_ILE SINGLE, " & _
            "Target_BCS_Gain_Abs_AA_VAL SINGLE, Target_BCS_Gain_Abs_AA_HIS SINGLE, Target_BCS_Gain_Abs_AA_PHE SINGLE, " & _
            "Target_BCS_Gain_Abs_AA_TRP SINGLE, " & _
            "Target_BCS9_Loss SINGLE, Target_BCS5_Loss SINGLE, Target_BCS_Loss_EBW SINGLE, Target_BCS_Loss_Fat_Prop SINGLE, " & _
            "Target_BCS_Loss_Protein_Prop SINGLE, Target_BCS_Loss_Fat SINGLE, Target_BCS_Loss_Protein SINGLE, " & _
            "Target_BCS_Loss_Energy SINGLE, Target_BCS_Loss_EBW_Diff SINGLE, Target_BCS_Loss_Fat_Prop_Diff SINGLE, " & _
            "Target_BCS_Loss_Protein_Prop_Diff SINGLE, Target_BCS_Loss_Fat_Diff SINGLE, Target_BCS_Loss_Protein_Diff SINGLE, " & _
            "Target_BCS_Loss_Energy_Diff SINGLE, Target_BCS_Loss_EBW_Diff_PerDay SINGLE, Target_BCS_Loss_Fat_Prop_Diff_PerDay SINGLE, " & _
            "Target_BCS_Loss_Protein_Prop_Diff_PerDay SINGLE, Target_BCS_Loss_Fat_Diff_PerDay SINGLE, Target_BCS_Loss_Protein_Diff_PerDay SINGLE, " & _
            "Target_BCS_Loss_Energy_Diff_PerDay SINGLE, Target_BCS_Loss_MP_Diff_PerDay SINGLE, " & _
            "Target_BCS_Loss_Rel_AA_MET SINGLE, Target_BCS_Loss_Rel_AA_LYS SINGLE, Target_BCS_Loss_Rel_AA_ARG SINGLE, " & _
            "Target_BCS_Loss_Rel_AA_THR SINGLE, Target_BCS_Loss_Rel_AA_LEU SINGLE, Target_BCS_Loss_Rel_AA_ILE SINGLE, " & _
            "Target_BCS_Loss_Rel_AA_VAL SINGLE, Target_BCS_Loss_Rel_AA_HIS SINGLE, Target_BCS_Loss_Rel_AA_PHE SINGLE, " & _
            "Target_BCS_Loss_Rel_AA_TRP SINGLE)"

        ' A Reserves row carries both the gain set and the loss set side by side, for example
        ' Target_BCS9_Gain and Target_BCS9_Loss. There is no column saying which direction
        ' applies, so a reader has to choose from the values themselves. This table is separate
        ' from Cattle_Reserves_Balance; the two share only the three leading columns.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' The table name is followed by a space before the column list. Jet accepts either
                ' form, as GIT_1, Rumen and the other tables that follow show.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' Jet allows at most 255 fields in one table. That limit is why the digestion results are
        ' spread across GIT_1 and GIT_2, LowerTract_1 and LowerTract_2, and the feed data across
        ' four FeedData tables. A new column for one of these groups belongs in whichever part
        ' still has room.
        sTableCommand = "CREATE TABLE GIT_1 (LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "TotalDMFed SINGLE, TotalDMFed_NonCalf SINGLE, Ration_TotalDMFed SINGLE, Ration_TotalAsFed SINGLE, Total_CP_Intake SINGLE, " & _
            "Total_UreaFree_CP_Intake SINGLE, Total_UreaFree_CP_Intake_NonCalf SINGLE, Total_SP_Intake SINGLE, " & _
            "Total_CHO_Intake SINGLE, Total_CHO_Intake_NonCalf SINGLE, Total_NFC_Intake SINGLE, Total_Forage_Intake SINGLE, " & _
            "Total_Conc_Intake SINGLE, Total_NDF_Intake SINGLE, Total_ADF_Intake SINGLE, Total_peNDF_Intake SINGLE, Total_ForageNDF_Intake SINGLE, " & _
            "Total_ForageADF_Intake SINGLE, Total_NDIP_Intake SINGLE, Total_ADIP_Intake SINGLE, Total_EE_Intake SINGLE, Total_EE_Intake_NonCalf SINGLE, " & _
            "Total_Ash_Intake SINGLE, Total_Ash_Intake_NonCalf SINGLE, Total_Lignin_Intake SINGLE, Total_Lignin_perDM_Intake SINGLE, Total_Lactic_Intake SINGLE, " & _
            "Total_Butyric_Intake SINGLE, Total_SilAcid_Intake SINGLE, Total_OtherOAs_Intake SINGLE, Total_Sugar_Intake SINGLE, Total_Starch_Intake SINGLE, " & _
            "Total_SolFiber_Intake SINGLE, Total_CHO_A1_Intake SINGLE, Total_CHO_A2_Intake SINGLE, Total_CHO_A3_Intake SINGLE, Total_CHO_A4_Intake SINGLE, " & _
            "Total_CHO_B1_Intake SINGLE, Total_CHO_B2_Intake SINGLE, Total_CHO_B3_Intake SINGLE, Total_CHO_C_Intake SINGLE, " & _
            "Total_Prot_A_Intake SINGLE, Total_Prot_B1_Intake SINGLE, Total_Prot_B2_Intake SINGLE, Total_Prot_B3_Intake SINGLE, Total_Prot_C_Intake SINGLE, " & _
            "Total_C12_0_Intake SINGLE, Total_C14_0_Intake SINGLE, Total_C16_0_Intake SINGLE, Total_C16_1_Intake SINGLE, Total_C18_0_Intake SINGLE, " & _
            "Total_C18_1_Trans_Intake SINGLE, Total_C18_1_Cis_Intake SINGLE, Total_C18_2_Intake SINGLE, Total_C18_3_Intake SINGLE, Total_C18_4_Intake SINGLE, " & _
            "Total_OtherLipid_Intake SINGLE, " & _
            "Total_IntTFA SINGLE, Total_LCFA_Intake SINGLE, Total_Glycerol_Intake SINGLE, Total_Pigment_Intake SINGLE, Total_NEl_3X_Intake SINGLE, " & _
            "peNDFConc SINGLE, ForageConc SINGLE, ConcConc SINGLE, DietCPConc SINGLE, DietSPConc SINGLE, per_SP_of_CP SINGLE, DietEEConc SINGLE, DietNFCConc SINGLE, " & _
            "ADFConc SINGLE, NDFConc SINGLE, ForageNDFConc SINGLE, ForageADFConc SINGLE, per_Forage_of_NDF SINGLE, per_Forage_of_BW SINGLE, " & _
            "LigninConc SINGLE, Lignin_perDM_Conc SINGLE, LacticConc SINGLE, ButyricConc SINGLE, SilAcidConc SINGLE, " & _
            "OtherOAsConc SINGLE, SugarConc SINGLE, StarchConc SINGLE, SolFiberConc SINGLE, LCFAConc SINGLE, AshConc SINGLE, " & _
            "CHO_A1_Conc SINGLE, CHO_A2_Conc SINGLE, CHO_A3_Conc SINGLE, CHO_A4_Conc SINGLE, " & _
            "CHO_B1_Conc SINGLE, CHO_B2_Conc SINGLE, CHO_B3_Conc SINGLE, CHO_C_Conc SINGLE, Prot_A_Conc SINGLE, Prot_B1_Conc SINGLE, Prot_B2_Conc SINGLE, " & _
            "Prot_B3_Conc SINGLE, Prot_C_Conc SINGLE, NEl_3X_Conc SINGLE, " & _
            "ProteinIntake SINGLE, UreaFree_ProteinIntake SINGLE, CHOIntake SINGLE, Fat_Intake SINGLE, " & _
            "FecalProtein SINGLE, FecalCHO SINGLE, FecalFat SINGLE, ProteinDiff SINGLE, CHODiff SINGLE, FatDiff SINGLE, AdjustedFatDiff SINGLE, " & _
            "TotalAppTDN SINGLE, perTotalAppTDN SINGLE, Protein_DE_Conc SINGLE, CHO_DE_Conc SINGLE, FA_DE_Conc SINGLE, " & _
            "Total_DE_Conc SINGLE, Total_DE_wo_FatModel SINGLE, ME_LactCows SINGLE, ME_LactCows_Conc SINGLE, " & _
            "ME_Other SINGLE, ME_Other_Conc SINGLE, NEl_LactCows SINGLE, NEl_LactCows_Conc SINGLE, NEl_Other SINGLE, NEl_Other_Conc SINGLE, " & _
            "NEg_LactCows SINGLE, NEg_LactCows_Conc SINGLE, NEg_Other SINGLE, NEg_Other_Conc SINGLE, " & _
            "NEm_LactCows SINGLE, NEm_LactCows_Conc SINGLE, NEm_Other SINGLE, NEm_Other_Conc SINGLE, " & _
            "Total_ME SINGLE, Total_NEl SINGLE, Total_NEg SINGLE, Total_NEm SINGLE, ME_Conc SINGLE, NEl_Conc SINGLE, " & _
            "NEg_Conc SINGLE, NEm_Conc SINGLE, " & _
            "per_RUP_of_CP SINGLE, per_RUP_of_DM SINGLE, per_RDP_of_CP SINGLE, per_RDP_of_DM SINGLE, Total_RUP SINGLE, Total_RDP SINGLE, " & _
            "MP_Feed SINGLE, MP_Bact SINGLE, MP_Total SINGLE, per_MP_Feed SINGLE, per_MP_Bact SINGLE, " & _
            "AA_to_MP_MET SINGLE, AA_to_MP_LYS SINGLE, AA_to_MP_ARG SINGLE, " & _
            "AA_to_MP_THR SINGLE, AA_to_MP_LEU SINGLE, AA_to_MP_ILE SINGLE, " & _
            "AA_to_MP_VAL SINGLE, AA_to_MP_HIS SINGLE, AA_to_MP_PHE SINGLE, AA_to_MP_TRP SINGLE, " & _
            "AA_to_EAA_MET SINGLE, AA_to_EAA_LYS SINGLE, AA_to_EAA_ARG SINGLE, " & _
            "AA_to_EAA_THR SINGLE, AA_to_EAA_LEU SINGLE, AA_to_EAA_ILE SINGLE, " & _
            "AA_to_EAA_VAL SINGLE, AA_to_EAA_HIS SINGLE, AA_to_EAA_PHE SINGLE, AA_to_EAA_TRP SINGLE, " & _
            "Ca_Diet_Total SINGLE, P_Diet_Total SINGLE, Mg_Diet_Total SINGLE, K_Diet_Total SINGLE, S_Diet_Total SINGLE, Na_Diet_Total SINGLE, " & _
            "Cl_Diet_Total SINGLE, Fe_Diet_Total SINGLE, Zn_Diet_Total SINGLE, Cu_Diet_Total SINGLE, Mn_Diet_Total SINGLE, Se_Diet_Total SINGLE, " & _
            "Co_Diet_Total SINGLE, I_Diet_Total SINGLE, VitA_Diet_Total SINGLE, VitD_Diet_Total SINGLE, VitE_Diet_Total SINGLE, " & _
            "Ca_Added SINGLE, P_Added SINGLE, Mg_Added SINGLE, K_Added SINGLE, S_Added SINGLE, Na_Added SINGLE, " & _
            "Cl_Added SINGLE, Fe_Added SINGLE, Zn_Added SINGLE, Cu_Added SINGLE, Mn_Added SINGLE, Se_Added SINGLE, " & _
            "Co_Added SINGLE, I_Added SINGLE, VitA_Added SINGLE, VitD_Added SINGLE, VitE_Added SINGLE, " & _
            "Ca_Total SINGLE, P_Total SINGLE, Mg_Total SINGLE, K_Total SINGLE, S_Total SINGLE, Na_Total SINGLE, " & _
            "Cl_Total SINGLE, Fe_Total SINGLE, Zn_Total SINGLE, Cu_Total SINGLE, Mn_Total SINGLE, Se_Total SINGLE, " & _
            "Co_Total SINGLE, I_Total SINGLE, VitA_Total SINGLE, VitD_Total SINGLE, VitE_Total SINGLE)"

        ' A nutrient's diet figures are split across two tables. GIT_1 has the _Diet_Total, _Added
        ' and _Total blocks, while GIT_2 has the per_/ppm_ totals and the _Total_Avail blocks.
        ' Reading one mineral fully takes a join of GIT_1 and GIT_2 on the three leading columns.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' GIT_1 is the widest digestion table, so this is the most likely point for the
                ' field-limit error if columns are added to it. The provider's message is what the
                ' caller receives.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' Unit prefixes are part of the column names: per_, ppm_, KIU_kg_ and IU_kg_. A column
        ' with a different unit needs a different name, not a reuse of an existing one.
        sTableCommand = "CREATE TABLE GIT_2 (LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "per_Ca_Total SINGLE, per_P_Total SINGLE, per_Mg_Total SINGLE, per_K_Total SINGLE, per_S_Total SINGLE, per_Na_Total SINGLE, " & _
            "per_Cl_Total SINGLE, ppm_Fe_Total SINGLE, ppm_Zn_Total SINGLE, ppm_Cu_Total SINGLE, ppm_Mn_Total SINGLE, ppm_Se_Total SINGLE, " & _
            "ppm_Co_Total SINGLE, ppm_I_Total SINGLE, KIU_kg_VitA_Total SINGLE, KIU_kg_VitD_Total SINGLE, IU_kg_VitE_Total SINGLE, " & _
            "Ca_Total_Avail SINGLE, P_Total_Avail SINGLE, Mg_Total_Avail SINGLE, K_Total_Avail SINGLE, S_Total_Avail SINGLE, " & _
            "Na_Total_Avail SINGLE, Cl_Total_Avail SINGLE, Fe_Total_Avail SINGLE, Zn_Total_Avail SINGLE, Cu_Total_Avail SINGLE, " & _
            "Mn_Total_Avail SINGLE, Se_Total_Avail SINGLE, Co_Total_Avail SINGLE, I_Total_Avail SINGLE, VitA_Total_Avail SINGLE, " & _
            "VitD_Total_Avail SINGLE, VitE_Total_Avail SINGLE, per_Ca_Total_Avail SINGLE, per_P_Total_Avail SINGLE, " & _
            "per_Mg_Total_Avail SINGLE, per_K_Total_Avail SINGLE, per_S_Total_Avail SINGLE, per_Na_Total_Avail SINGLE, " & _
            "per_Cl_Total_Avail SINGLE, ppm_Fe_Total_Avail SINGLE, ppm_Zn_Total_Avail SINGLE, ppm_Cu_Total_Avail SINGLE, " & _
            "ppm_Mn_Total_Avail SINGLE, ppm_Se_Total_Avail SINGLE, ppm_Co_Total_Avail SINGLE, ppm_I_Total_Avail SINGLE, " & _
            "KIU_kg_VitA_Total_Avail SINGLE, KIU_kg_VitD_Total_Avail SINGLE, IU_kg_VitE_Total_Avail SINGLE, " & _
            "Monensin_Total SINGLE, Lasalocid_Total SINGLE, Decoquinate_Total SINGLE, Yeast_Total SINGLE, Beta_Agonist_Total SINGLE, " & _
            "Virginiamycin_Total SINGLE, Aureomycin_Total SINGLE, Chlortetracycline_Total SINGLE, Oxytetracycline_Total SINGLE, " & _
            "Salinomycin_Total SINGLE, Zinc_Bacitracin_Total SINGLE, Enzymes_Total SINGLE, Toxin_Binders_Total SINGLE, Flavor_Total SINGLE, " & _
            "Monensin_DietConc SINGLE, Lasalocid_DietConc SINGLE, Decoquinate_DietConc SINGLE, Yeast_DietConc SINGLE, Beta_Agonist_DietConc SINGLE, " & _
            "Virginiamycin_DietConc SINGLE, Aureomycin_DietConc SINGLE, Chlortetracycline_DietConc SINGLE, Oxytetracycline_DietConc SINGLE, " & _
            "Salinomycin_DietConc SINGLE, Zinc_Bacitracin_DietConc SINGLE, Enzymes_DietConc SINGLE, Toxin_Binders_DietConc SINGLE, Flavor_DietConc SINGLE, " & _
            "Amprolium_Total SINGLE, Bambermycin_Total SINGLE, Fenbendazole_Total SINGLE, MGA_Total SINGLE, Neomycin_Base_Total SINGLE, Rabon_Total SINGLE, " & _
            "Rumatel_Total SINGLE, Tylosin_Total SINGLE, Tilmicosin_Total SINGLE, EDDI_Total SINGLE, Altosid_Total SINGLE, Clarifly_Total SINGLE, Zilpaterol_Total SINGLE, " & _
            "Amprolium_DietConc SINGLE, Bambermycin_DietConc SINGLE, Fenbendazole_DietConc SINGLE, MGA_DietConc SINGLE, Neomycin_Base_DietConc SINGLE, " & _
            "Rabon_DietConc SINGLE, Rumatel_DietConc SINGLE, Tylosin_DietConc SINGLE, Tilmicosin_DietConc SINGLE, EDDI_DietConc SINGLE, " & _
            "Altosid_DietConc SINGLE, Clarifly_DietConc SINGLE, Zilpaterol_DietConc SINGLE, " & _
            "Niacin_Added SINGLE, Biotin_Added SINGLE, Choline_Added SINGLE, Chromium_Added SINGLE, Niacin_Total SINGLE, Biotin_Total SINGLE, Choline_Total SINGLE, Chromium_Total SINGLE, " & _
            "Org_Chromium_Total SINGLE, Org_Zinc_Total SINGLE, Org_Copper_Total SINGLE, Org_Manganese_Total SINGLE, Org_Selenium_Total SINGLE, Org_Cobalt_Total SINGLE, Salt_Total SINGLE, Organic_Fe_Total SINGLE, " & _
            "Carotene_Total SINGLE, Beta_Carotene_Total SINGLE, Thiamine_Total SINGLE, Natural_Vit_E_Total SINGLE, Molybdenum_Total SINGLE, " & _
            "per_Niacin_Total SINGLE, Biotin_DietConc SINGLE, Choline_DietConc SINGLE, Chromium_DietConc SINGLE, per_Org_Chromium SINGLE, per_Org_Zinc SINGLE, per_Org_Copper SINGLE, per_Org_Manganese SINGLE, per_Org_Selenium SINGLE, per_Org_Cobalt SINGLE, per_Salt SINGLE, per_Organic_Fe SINGLE, per_Carotene SINGLE, per_Beta_Carotene SINGLE, per_Thiamine SINGLE, per_Natural_Vit_E SINGLE, per_Molybdenum SINGLE, " & _
            "Total_Inputted_RUP SINGLE, Total_Inputted_RDP SINGLE, per_Inputted_RUP_of_CP SINGLE, per_Inputted_RUP_of_DM SINGLE, per_Inputted_RDP_of_CP SINGLE, per_Inputted_RDP_of_DM SINGLE, Urea_Total SINGLE, Vegetable_Fat_Total SINGLE, " & _
            "Animal_Protein_Total SINGLE, Inputted_NEg_Total SINGLE, Inputted_NEm_Total SINGLE, Inputted_TDN_Total SINGLE, Aflatoxin_B1_Total SINGLE, Aflatoxin_B2_Total SINGLE, Aflatoxin_G1_Total SINGLE, Aflatoxin_G2_Total SINGLE, " & _
            "Vomitoxin_Total SINGLE, DON_3_Acetyl_Total SINGLE, DON_15_Acetyl_Total SINGLE, Zearalenone_Total SINGLE, Ochratoxin_Total SINGLE, " & _
            "T2_Total SINGLE, Fumonisin_B1_Total SINGLE, Fumonisin_B2_Total SINGLE, Fumonisin_B3_Total SINGLE, Mold_Total SINGLE, Ergot_Total SINGLE, Slaframine_Total SINGLE, Patulin_Total SINGLE, Citrinin_Total SINGLE, " & _
            "Aflatoxin_B1_DietConc SINGLE, Aflatoxin_B2_DietConc SINGLE, Aflatoxin_G1_DietConc SINGLE, Aflatoxin_G2_DietConc SINGLE, " & _
            "Vomitoxin_DietConc SINGLE, DON_3_Acetyl_DietConc SINGLE, DON_15_Acetyl_DietConc SINGLE, Zearalenone_DietConc SINGLE, " & _
            "Ochratoxin_DietConc SINGLE, T2_DietConc SINGLE, Fumonisin_B1_DietConc SINGLE, Fumonisin_B2_DietConc SINGLE, Fumonisin_B3_DietConc SINGLE, " & _
            "Mold_DietConc SINGLE, Ergot_DietConc SINGLE, Slaframine_DietConc SINGLE, Patulin_DietConc SINGLE, Citrinin_DietConc SINGLE, " & _
            "P_Avail_Inputted_Total SINGLE, uNDF_Total SINGLE, dNDF_x_Total SINGLE, dStarch2_Total SINGLE, dStarch7_Total SINGLE, " & _
            "per_P_Avail_Inputted SINGLE, per_uNDF SINGLE, per_dNDF_x SINGLE, per_dStarch2 SINGLE, per_dStarch7 SINGLE, per_dNDF_12HR SINGLE, per_dNDF_30HR SINGLE, per_dNDF_72HR SINGLE, per_dNDF_120HR SINGLE, per_dNDF_240HR SINGLE, " & _
            "TSI_Total SINGLE, Gosypol_Total SINGLE, DHA_Total SINGLE, EPA_Total SINGLE, DPA_Total SINGLE)"

        ' GIT_2 is not uniform in its concentration names. Niacin uses per_Niacin_Total, while
        ' Biotin, Choline and Chromium use _DietConc, and the organic minerals use per_Org_ with
        ' no _Total suffix. The per_dNDF_ hour columns have no matching _Total columns, unlike
        ' per_uNDF and uNDF_Total.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' GIT_2 is the second half of the diet summary. If it fails, GIT_1 already exists
                ' in the transaction but this half does not.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' This table already carries a very large number of columns, and Jet's 255-field limit
        ' applies to it as to any other table. Check the count before adding columns here.
        sTableCommand = "CREATE TABLE Rumen (LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "kpForage SINGLE, kpConc SINGLE, kpLiquid SINGLE, pH SINGLE, FC_kd_Adj SINGLE, PepUptakeCoef SINGLE, " & _
            "TotalRDCA1 SINGLE, TotalRDCA2 SINGLE, TotalRDCA3 SINGLE, TotalRDCA4 SINGLE, " & _
            "TotalRDCB1 SINGLE, TotalRDCB2 SINGLE, TotalPool_RDCB3 SINGLE, TotalRDCC SINGLE, " & _
            "TotalRDPA SINGLE, " & _
            "TotalRDPB1_UnAdj SINGLE, TotalRDPB2_UnAdj SINGLE, TotalRDPB3_UnAdj SINGLE, " & _
            "TotalRDPB1 SINGLE, TotalRDPB2 SINGLE, TotalRDPB3 SINGLE, " & _
            "TotalRDPC SINGLE, TotalRDPEP SINGLE, TotalRDP SINGLE, " & _
            "TotalRDPB1_NFC_Avail SINGLE, TotalRDPB2_NFC_Avail SINGLE, TotalRDPB3_NFC_Avail SINGLE, " & _
            "TotalRDPEP_NFC_Avail SINGLE, PepRawRatio SINGLE, PepCorrectedRatio SINGLE, " & _
            "PepIMP SINGLE, YldNFC_Adj SINGLE, Total_EnergyAllow_FCBact SINGLE, Total_EnergyAllow_NFCBact SINGLE, " & _
            "TotalNFCBact_v5Pep SINGLE, TotalNFCBactPepUptake_v5Pep SINGLE, TotalRDPEP_v5Pep SINGLE, " & _
            "LiqGrowthRate_v5Pep SINGLE, DisappearanceTime_v5Pep SINGLE, Total_EnergyAllow_Bact SINGLE, " & _
            "perPepUptake SINGLE, DailyPepUptake SINGLE, DailyPepPassage SINGLE, DailyPepAccount SINGLE, " & _
            "DailyPep_N_Uptake SINGLE, DailyPep_N_Required SINGLE, DailyPep_N_Balance SINGLE, " & _
            "PepUptake SINGLE, PepRequired SINGLE, PepBalance SINGLE, perPepReq SINGLE, " & _
            "NFCBact_NH3_Required SINGLE, Peptide_NH3 SINGLE, Diet_NH3 SINGLE, Recycled_NH3 SINGLE, N_Allowable_Bact SINGLE, " & _
            "NH3_Supply SINGLE, NH3_Required SINGLE, perNH3Req SINGLE, " & _
            "FCBact_NH3_Available SINGLE, FCBact_NH3_Required SINGLE, FCBact_NH3_Balance SINGLE, " & _
            "Total_N_Available SINGLE, Total_N_Required SINGLE, Total_N_Balance SINGLE, Total_N_Balance_Per SINGLE, " & _
            "Total_N_Limit_RDCB3 SINGLE, TotalRDCB3 SINGLE, TotalRUCA1 SINGLE, TotalRUCA2 SINGLE, " & _
            "TotalRUCA3 SINGLE, TotalRUCA4 SINGLE, TotalRUCB1 SINGLE, TotalRUCB2 SINGLE, TotalRUCB3 SINGLE, " & _
            "TotalRUCC SINGLE, TotalRUPA SINGLE, TotalRUPB1 SINGLE, TotalRUPB2 SINGLE, TotalRUPB3 SINGLE, " & _
            "TotalRUPC SINGLE, TotalFCBact SINGLE, TotalNFCBact SINGLE, TotalBact SINGLE, Total_EE_RumenDeg SINGLE, " & _
            "Af161 SINGLE, Af181_Trans SINGLE, Af181_Cis SINGLE, Af182 SINGLE, Af183 SINGLE, " & _
            "Biohyd_Kb161 SINGLE, Biohyd_Kb181_Trans SINGLE, Biohyd_Kb181_Cis SINGLE, " & _
            "Biohyd_Kb182 SINGLE, Biohyd_Kb183 SINGLE, Total_Lipolysis_C12_0 SINGLE, Total_Lipolysis_C14_0 SINGLE, Total_Lipolysis_C16_0 SINGLE, " & _
            "Total_Lipolysis_C16_1 SINGLE, Total_Lipolysis_C18_0 SINGLE, Total_Lipolysis_C18_1_Trans SINGLE, Total_Lipolysis_C18_1_Cis SINGLE, " & _
            "Total_Lipolysis_C18_2 SINGLE, Total_Lipolysis_C18_3 SINGLE, Total_Lipolysis_Other SINGLE, " & _
            "Total_Lipolysis_RumenFFA SINGLE, Total_Lipolysis_RFTC18 SINGLE, Total_FermentableCHO SINGLE, " & _
            "Total_Denovo_C16_0 SINGLE, Total_Denovo_C16_1 SINGLE, Total_Denovo_Other SINGLE, " & _
            "Total_Biohyd_C12_0 SINGLE, Total_Biohyd_C14_0 SINGLE, Total_Biohyd_C16_0 SINGLE, Total_Biohyd_C16_1 SINGLE, Total_Biohyd_C18_1_Trans SINGLE, " & _
            "Total_Biohyd_C18_1_Cis SINGLE, Total_Biohyd_C18_2 SINGLE, Total_Biohyd_C18_3 SINGLE, Total_Biohyd_Other SINGLE, Total_Denovo_RFC18_0 SINGLE, " & _
            "Total_Denovo_C18_0 SINGLE, Total_Biohyd_C18_0 SINGLE, Total_Biohyd_TotalTFA SINGLE, Total_Glycerol_Degraded SINGLE, Total_Pigment_Degraded SINGLE, " & _
            "Ash_Intake SINGLE, EE_Intake SINGLE, CHO_Intake SINGLE, Protein_Intake SINGLE, Total_Mass_Intake SINGLE, " & _
            "Ash_Degraded SINGLE, EE_Degraded SINGLE, CHO_Degraded SINGLE, Protein_Degraded SINGLE, " & _
            "Ash_Escape SINGLE, EE_Escape SINGLE, CHO_Escape SINGLE, Protein_Escape SINGLE, Ash_Balance SINGLE, EE_Balance SINGLE, " & _
            "CHO_Balance SINGLE, Protein_Balance SINGLE, Diet_N_Intake SINGLE, Recycled_N SINGLE, N_Intake SINGLE, Bact_FC_N SINGLE, " & _
            "Bact_NFC_N SINGLE, Bacterial_N SINGLE, RUN_A SINGLE, RUN_B1 SINGLE, RUN_B2 SINGLE, RUN_B3 SINGLE, " & _
            "RUN_C SINGLE, RUP_N SINGLE, N_Output SINGLE, N_Balance SINGLE, " & _
            "C12_0_Lipolized SINGLE, C14_0_Lipolized SINGLE, C16_0_Lipolized SINGLE, C16_1_Lipolized SINGLE, C18_0_Lipolized SINGLE, " & _
            "C18_1_Trans_Lipolized SINGLE, C18_1_Cis_Lipolized SINGLE, C18_2_Lipolized SINGLE, C18_3_Lipolized SINGLE, Other_Lipolized SINGLE, " & _
            "C12_0_DeNovo SINGLE, C14_0_DeNovo SINGLE, C16_0_DeNovo SINGLE, C16_1_DeNovo SINGLE, C18_0_DeNovo SINGLE, " & _
            "C18_1_Trans_DeNovo SINGLE, C18_1_Cis_DeNovo SINGLE, C18_2_DeNovo SINGLE, C18_3_DeNovo SINGLE, Other_DeNovo SINGLE, " & _
            "C12_0_Biohyd SINGLE, C14_0_Biohyd SINGLE, C16_0_Biohyd SINGLE, C16_1_Biohyd SINGLE, C18_0_Biohyd SINGLE, " & _
            "C18_1_Trans_Biohyd SINGLE, C18_1_Cis_Biohyd SINGLE, C18_2_Biohyd SINGLE, C18_3_Biohyd SINGLE, Other_Biohyd SINGLE, Glycerol_Degrd SINGLE, " & _
            "Pigment_Degrd SINGLE, " & _
            "C12_0_Escape SINGLE, C14_0_Escape SINGLE, C16_0_Escape SINGLE, C16_1_Escape SINGLE, C18_0_Escape SINGLE, " & _
            "C18_1_Trans_Escape SINGLE, C18_1_Cis_Escape SINGLE, C18_2_Escape SINGLE, C18_3_Escape SINGLE, Other_Escape SINGLE, " & _
            "Glycerol_Escape SINGLE, Pigment_Escape SINGLE, " & _
            "C12_0_Balance SINGLE, C14_0_Balance SINGLE, C16_0_Balance SINGLE, C16_1_Balance SINGLE, C18_0_Balance SINGLE, " & _
            "C18_1_Trans_Balance SINGLE, C18_1_Cis_Balance SINGLE, C18_2_Balance SINGLE, C18_3_Balance SINGLE, Other_Balance SINGLE, " & _
            "Glycerol_Balance SINGLE, Pigment_Balance SINGLE, " & _
            "FC_RE_TP SINGLE, FC_RE_CW SINGLE, FC_RE_NA SINGLE, FC_RE_Sugar SINGLE, FC_RE_StarchLike SINGLE, FC_RE_CHO SINGLE, FC_RE_EE SINGLE, FC_RE_Ash SINGLE, " & _
            "NFC_RE_TP SINGLE, NFC_RE_CW SINGLE, NFC_RE_NA SINGLE, NFC_RE_Sugar SINGLE, NFC_RE_StarchLike SINGLE, NFC_RE_CHO SINGLE, NFC_RE_EE SINGLE, NFC_RE_Ash SINGLE, " & _
            "Micro_RE_TP SINGLE, Micro_RE_CW SINGLE, Micro_RE_NA SINGLE, Micro_RE_Sugar SINGLE, Micro_RE_StarchLike SINGLE, Micro_RE_CHO SINGLE, Micro_RE_EE SINGLE, Micro_RE_Ash SINGLE, " & _
            "CHO_Ferm_perDM SINGLE, CHO_Ferm_perCHO SINGLE, NDF_Ferm_perDM SINGLE, NDF_Ferm_perNDF SINGLE, Starch_Ferm_perDM SINGLE, " & _
            "Starch_Ferm_perStarch SINGLE, SolFiber_Ferm_perDM SINGLE, SolFiber_Ferm_perSolFiber SINGLE, Sugar_Ferm_perDM SINGLE, Sugar_Ferm_perSugar SINGLE, " & _
            "RDSG SINGLE, JALNENEX_pH SINGLE, JALNENEX_pH_Hrs_Below_5_8 SINGLE)"

        ' Rumen keeps pH and JALNENEX_pH as separate columns, and TotalPool_RDCB3 and TotalRDCB3
        ' as separate columns further apart. The RDPB groups appear three times, as _UnAdj, plain
        ' and _NFC_Avail. Code that fills this table by position has to account for each of these
        ' near-duplicates.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' After Rumen, only the lower-tract, fecal and feed tables remain. A failure here
                ' leaves all of them uncreated.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' LowerTract_1 and LowerTract_2 share only the three leading columns. A new lower-tract
        ' column goes in one of the two tables, never in both.
        sTableCommand = "CREATE TABLE LowerTract_1 (LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "Total_FID_RUCA1 SINGLE, Total_FID_RUCA2 SINGLE, Total_FID_RUCA3 SINGLE, Total_FID_RUCA4 SINGLE, Total_FID_RUCB1 SINGLE, Total_FID_RUCB2 SINGLE, " & _
            "Total_FID_RUCB3 SINGLE, Total_FID_RUCC SINGLE, Total_FID_RUPA SINGLE, Total_FID_RUPB1 SINGLE, Total_FID_RUPB2 SINGLE, " & _
            "Total_FID_RUPB3 SINGLE, Total_FID_RUPC SINGLE, Total_FID_Ash SINGLE, Total_EE_Escape SINGLE, Total_EE_Absorbed SINGLE, " & _
            "Total_FeedDuodenal_C12_0 SINGLE, Total_FeedDuodenal_C14_0 SINGLE, Total_FeedDuodenal_C16_0 SINGLE, Total_FeedDuodenal_C16_1 SINGLE, " & _
            "Total_FeedDuodenal_C18_0 SINGLE, Total_FeedDuodenal_C18_1_Trans SINGLE, Total_FeedDuodenal_C18_1_Cis SINGLE, Total_FeedDuodenal_C18_2 SINGLE, " & _
            "Total_FeedDuodenal_C18_3 SINGLE, Total_FeedDuodenal_Other SINGLE, Total_FeedDuodenal_TFA SINGLE, " & _
            "Total_Duodenal_C12_0 SINGLE, Total_Duodenal_C14_0 SINGLE, Total_Duodenal_C16_0 SINGLE, Total_Duodenal_C16_1 SINGLE, Total_Duodenal_C18_0 SINGLE, " & _
            "Total_Duodenal_C18_1_Trans SINGLE, Total_Duodenal_C18_1_Cis SINGLE, Total_Duodenal_C18_2 SINGLE, Total_Duodenal_C18_3 SINGLE, " & _
            "Total_Duodenal_Other SINGLE, Total_Duodenal_FA SINGLE, TotalGlycerol SINGLE, TotalPigment SINGLE, " & _
            "Total_FeedAbsorbed_C12_0 SINGLE, Total_FeedAbsorbed_C14_0 SINGLE, Total_FeedAbsorbed_C16_0 SINGLE, Total_FeedAbsorbed_C16_1 SINGLE, " & _
            "Total_FeedAbsorbed_C18_0 SINGLE, Total_FeedAbsorbed_C18_1_Trans SINGLE, Total_FeedAbsorbed_C18_1_Cis SINGLE, Total_FeedAbsorbed_C18_2 SINGLE, " & _
            "Total_FeedAbsorbed_C18_3 SINGLE, Total_FeedAbsorbed_Other SINGLE, Total_FeedAbsorbed_FA SINGLE, Total_FFA_Absorbed_C12_0 SINGLE, " & _
            "Total_FFA_Absorbed_C14_0 SINGLE, Total_FFA_Absorbed_C16_0 SINGLE, Total_FFA_Absorbed_C16_1 SINGLE, Total_FFA_Absorbed_C18_0 SINGLE, " & _
            "Total_FFA_Absorbed_C18_1_Trans SINGLE, Total_FFA_Absorbed_C18_1_Cis SINGLE, Total_FFA_Absorbed_C18_2 SINGLE, Total_FFA_Absorbed_C18_3 SINGLE, " & _
            "Total_FFA_Absorbed_Other SINGLE, Total_FFA_Absorbed_FA SINGLE, " & _
            "Total_Absorbed_C12_0 SINGLE, Total_Absorbed_C14_0 SINGLE, Total_Absorbed_C16_0 SINGLE, Total_Absorbed_C16_1 SINGLE, Total_Absorbed_C18_0 SINGLE, " & _
            "Total_Absorbed_C18_1_Trans SINGLE, Total_Absorbed_C18_1_Cis SINGLE, Total_Absorbed_C18_2 SINGLE, Total_Absorbed_C18_3 SINGLE, " & _
            "Total_Absorbed_Other SINGLE, Total_Absorbed_FA SINGLE, TotalGlycerol_Absorbed SINGLE, TotalPigment_Absorbed SINGLE, " & _
            "Apparent_Absorption_C12_0 SINGLE, Apparent_Absorption_C14_0 SINGLE, Apparent_Absorption_C16_0 SINGLE, Apparent_Absorption_C16_1 SINGLE, " & _
            "Apparent_Absorption_C18_0 SINGLE, Apparent_Absorption_C18_1_Trans SINGLE, Apparent_Absorption_C18_1_Cis SINGLE, Apparent_Absorption_C18_2 SINGLE, " & _
            "Apparent_Absorption_C18_3 SINGLE, Apparent_Absorption_Other SINGLE, Apparent_Absorption_FA SINGLE, " & _
            "Apparent_Absorption_Glycerol SINGLE, Apparent_Absorption_Pigment SINGLE, Total_EE_Flow SINGLE, FA_Duodenal_Comp_C12_0 SINGLE, " & _
            "FA_Duodenal_Comp_C14_0 SINGLE, FA_Duodenal_Comp_C16_0 SINGLE, FA_Duodenal_Comp_C16_1 SINGLE, FA_Duodenal_Comp_C18_0 SINGLE, FA_Duodenal_Comp_C18_1_Trans SINGLE, " & _
            "FA_Duodenal_Comp_C18_1_Cis SINGLE, FA_Duodenal_Comp_C18_2 SINGLE, FA_Duodenal_Comp_C18_3 SINGLE, FA_Duodenal_Comp_Other SINGLE, " & _
            "EE_Duodenal_Comp_C12_0 SINGLE, EE_Duodenal_Comp_C14_0 SINGLE, EE_Duodenal_Comp_C16_0 SINGLE, EE_Duodenal_Comp_C16_1 SINGLE, EE_Duodenal_Comp_C18_0 SINGLE, " & _
            "EE_Duodenal_Comp_C18_1_Trans SINGLE, EE_Duodenal_Comp_C18_1_Cis SINGLE, EE_Duodenal_Comp_C18_2 SINGLE, EE_Duodenal_Comp_C18_3 SINGLE, " & _
            "EE_Duodenal_Comp_Other SINGLE, EE_Duodenal_Comp_Glycerol SINGLE, EE_Duodenal_Comp_Pigment SINGLE, " & _
            "EE_wo_Pigment_Duodenal_Comp_C12_0 SINGLE, EE_wo_Pigment_Duodenal_Comp_C14_0 SINGLE, EE_wo_Pigment_Duodenal_Comp_C16_0 SINGLE, EE_wo_Pigment_Duodenal_Comp_C16_1 SINGLE, " & _
            "EE_wo_Pigment_Duodenal_Comp_C18_0 SINGLE, EE_wo_Pigment_Duodenal_Comp_C18_1_Trans SINGLE, EE_wo_Pigment_Duodenal_Comp_C18_1_Cis SINGLE, EE_wo_Pigment_Duodenal_Comp_C18_2 SINGLE, " & _
            "EE_wo_Pigment_Duodenal_Comp_C18_3 SINGLE, EE_wo_Pigment_Duodenal_Comp_Other SINGLE, EE_wo_Pigment_Duodenal_Comp_Glycerol SINGLE, " & _
            "FC_Abs_TP SINGLE, FC_Abs_CW SINGLE, FC_Abs_NA SINGLE, FC_Abs_CHO SINGLE, FC_Abs_EE_wo_FatModel SINGLE, FC_Abs_EE_w_FatModel SINGLE, FC_Abs_EE SINGLE, FC_Abs_Ash SINGLE, " & _
            "NFC_Abs_TP SINGLE, NFC_Abs_CW SINGLE, NFC_Abs_NA SINGLE, NFC_Abs_CHO SINGLE, NFC_Abs_EE_wo_FatModel SINGLE, NFC_Abs_EE_w_FatModel SINGLE, NFC_Abs_EE SINGLE, NFC_Abs_Ash SINGLE)"

        ' LowerTract_1 covers the feed flows, fatty-acid flows and the FC and NFC absorption
        ' groups, each with _wo_FatModel, _w_FatModel and plain EE columns. The matching Micro
        ' group of the same eight columns sits at the start of LowerTract_2, not here.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' As with every table, the exception's type and stack are not carried to the
                ' caller, only the message text.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' LowerTract_2 starts with the Micro_Abs group that completes the FC/NFC/Micro set begun
        ' in LowerTract_1. The amino-acid flow blocks end with AA_Total_Flow and the absorption
        ' blocks end with AA_Total_Abs, each a single column after the last ten-acid block of its
        ' kind. Flows come before absorption, so a positional writer must place each total after
        ' its own blocks.
        sTableCommand = "CREATE TABLE LowerTract_2 (LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "Micro_Abs_TP SINGLE, Micro_Abs_CW SINGLE, Micro_Abs_NA SINGLE, Micro_Abs_CHO SINGLE, Micro_Abs_EE_wo_FatModel SINGLE, Micro_Abs_EE_w_FatModel SINGLE, Micro_Abs_EE SINGLE, Micro_Abs_Ash SINGLE, " & _
            "FC_EE_Brk_Flow_C12_0 SINGLE, FC_EE_Brk_Flow_C14_0 SINGLE, FC_EE_Brk_Flow_C16_0 SINGLE, FC_EE_Brk_Flow_C16_1 SINGLE, " & _
            "FC_EE_Brk_Flow_C18_0 SINGLE, FC_EE_Brk_Flow_C18_1_Trans SINGLE, FC_EE_Brk_Flow_C18_1_Cis SINGLE, FC_EE_Brk_Flow_C18_2 SINGLE, " & _
            "FC_EE_Brk_Flow_C18_3 SINGLE, FC_EE_Brk_Flow_Other SINGLE, FC_EE_Brk_Flow_Glycerol SINGLE, " & _
            "NFC_EE_Brk_Flow_C12_0 SINGLE, NFC_EE_Brk_Flow_C14_0 SINGLE, NFC_EE_Brk_Flow_C16_0 SINGLE, NFC_EE_Brk_Flow_C16_1 SINGLE, " & _
            "NFC_EE_Brk_Flow_C18_0 SINGLE, NFC_EE_Brk_Flow_C18_1_Trans SINGLE, NFC_EE_Brk_Flow_C18_1_Cis SINGLE, NFC_EE_Brk_Flow_C18_2 SINGLE, " & _
            "NFC_EE_Brk_Flow_C18_3 SINGLE, NFC_EE_Brk_Flow_Other SINGLE, NFC_EE_Brk_Flow_Glycerol SINGLE, " & _
            "Micro_EE_Brk_Flow_C12_0 SINGLE, Micro_EE_Brk_Flow_C14_0 SINGLE, Micro_EE_Brk_Flow_C16_0 SINGLE, Micro_EE_Brk_Flow_C16_1 SINGLE, " & _
            "Micro_EE_Brk_Flow_C18_0 SINGLE, Micro_EE_Brk_Flow_C18_1_Trans SINGLE, Micro_EE_Brk_Flow_C18_1_Cis SINGLE, Micro_EE_Brk_Flow_C18_2 SINGLE, " & _
            "Micro_EE_Brk_Flow_C18_3 SINGLE, Micro_EE_Brk_Flow_Other SINGLE, Micro_EE_Brk_Flow_Glycerol SINGLE, " & _
            "FC_Abs_C12_0 SINGLE, FC_Abs_C14_0 SINGLE, FC_Abs_C16_0 SINGLE, FC_Abs_C16_1 SINGLE, FC_Abs_C18_0 SINGLE, " & _
            "FC_Abs_C18_1_Trans SINGLE, FC_Abs_C18_1_Cis SINGLE, FC_Abs_C18_2 SINGLE, FC_Abs_C18_3 SINGLE, FC_Abs_Other SINGLE, FC_Abs_Glycerol SINGLE, " & _
            "NFC_Abs_C12_0 SINGLE, NFC_Abs_C14_0 SINGLE, NFC_Abs_C16_0 SINGLE, NFC_Abs_C16_1 SINGLE, NFC_Abs_C18_0 SINGLE, " & _
            "NFC_Abs_C18_1_Trans SINGLE, NFC_Abs_C18_1_Cis SINGLE, NFC_Abs_C18_2 SINGLE, NFC_Abs_C18_3 SINGLE, NFC_Abs_Other SINGLE, NFC_Abs_Glycerol SINGLE, " & _
            "Micro_Abs_C12_0 SINGLE, Micro_Abs_C14_0 SINGLE, Micro_Abs_C16_0 SINGLE, Micro_Abs_C16_1 SINGLE, Micro_Abs_C18_0 SINGLE, " & _
            "Micro_Abs_C18_1_Trans SINGLE, Micro_Abs_C18_1_Cis SINGLE, Micro_Abs_C18_2 SINGLE, Micro_Abs_C18_3 SINGLE, Micro_Abs_Other SINGLE, Micro_Abs_Glycerol SINGLE, " & _
            "C12_0_Flow SINGLE, C14_0_Flow SINGLE, C16_0_Flow SINGLE, C16_1_Flow SINGLE, C18_0_Flow SINGLE, " & _
            "C18_1_Trans_Flow SINGLE, C18_1_Cis_Flow SINGLE, C18_2_Flow SINGLE, C18_3_Flow SINGLE, C_Other_Flow SINGLE, Glycerol_Flow SINGLE, Pigment_Flow SINGLE, " & _
            "C12_0_Abs SINGLE, C14_0_Abs SINGLE, C16_0_Abs SINGLE, C16_1_Abs SINGLE, C18_0_Abs SINGLE, " & _
            "C18_1_Trans_Abs SINGLE, C18_1_Cis_Abs SINGLE, C18_2_Abs SINGLE, C18_3_Abs SINGLE, C_Other_Abs SINGLE, Glycerol_Abs SINGLE, Pigment_Abs SINGLE, " & _
            "Total_Bact_Ash SINGLE, Feed_Available_Ash SINGLE, Feed_Digested_Ash SINGLE, Micro_Digested_Ash SINGLE, " & _
            "AA_CW_Flow_MET SINGLE, AA_CW_Flow_LYS SINGLE, AA_CW_Flow_ARG SINGLE, AA_CW_Flow_THR SINGLE, AA_CW_Flow_LEU SINGLE, " & _
            "AA_CW_Flow_ILE SINGLE, AA_CW_Flow_VAL SINGLE, AA_CW_Flow_HIS SINGLE, AA_CW_Flow_PHE SINGLE, AA_CW_Flow_TRP SINGLE, " & _
            "AA_NCW_Flow_MET SINGLE, AA_NCW_Flow_LYS SINGLE, AA_NCW_Flow_ARG SINGLE, AA_NCW_Flow_THR SINGLE, AA_NCW_Flow_LEU SINGLE, " & _
            "AA_NCW_Flow_ILE SINGLE, AA_NCW_Flow_VAL SINGLE, AA_NCW_Flow_HIS SINGLE, AA_NCW_Flow_PHE SINGLE, AA_NCW_Flow_TRP SINGLE, " & _
            "AA_Bact_Flow_MET SINGLE, AA_Bact_Flow_LYS SINGLE, AA_Bact_Flow_ARG SINGLE, AA_Bact_Flow_THR SINGLE, AA_Bact_Flow_LEU SINGLE, " & _
            "AA_Bact_Flow_ILE SINGLE, AA_Bact_Flow_VAL SINGLE, AA_Bact_Flow_HIS SINGLE, AA_Bact_Flow_PHE SINGLE, AA_Bact_Flow_TRP SINGLE, " & _
            "AA_Feed_Flow_MET SINGLE, AA_Feed_Flow_LYS SINGLE, AA_Feed_Flow_ARG SINGLE, AA_Feed_Flow_THR SINGLE, AA_Feed_Flow_LEU SINGLE, " & _
            "AA_Feed_Flow_ILE SINGLE, AA_Feed_Flow_VAL SINGLE, AA_Feed_Flow_HIS SINGLE, AA_Feed_Flow_PHE SINGLE, AA_Feed_Flow_TRP SINGLE, " & _
            "AA_Flow_MET SINGLE, AA_Flow_LYS SINGLE, AA_Flow_ARG SINGLE, AA_Flow_THR SINGLE, AA_Flow_LEU SINGLE, " & _
            "AA_Flow_ILE SINGLE, AA_Flow_VAL SINGLE, AA_Flow_HIS SINGLE, AA_Flow_PHE SINGLE, AA_Flow_TRP SINGLE, AA_Total_Flow SINGLE, " & _
            "AA_CW_Abs_MET SINGLE, AA_CW_Abs_LYS SINGLE, AA_CW_Abs_ARG SINGLE, AA_CW_Abs_THR SINGLE, AA_CW_Abs_LEU SINGLE, " & _
            "AA_CW_Abs_ILE SINGLE, AA_CW_Abs_VAL SINGLE, AA_CW_Abs_HIS SINGLE, AA_CW_Abs_PHE SINGLE, AA_CW_Abs_TRP SINGLE, " & _
            "AA_NCW_Abs_MET SINGLE, AA_NCW_Abs_LYS SINGLE, AA_NCW_Abs_ARG SINGLE, AA_NCW_Abs_THR SINGLE, AA_NCW_Abs_LEU SINGLE, " & _
            "AA_NCW_Abs_ILE SINGLE, AA_NCW_Abs_VAL SINGLE, AA_NCW_Abs_HIS SINGLE, AA_NCW_Abs_PHE SINGLE, AA_NCW_Abs_TRP SINGLE, " & _
            "AA_Bact_Abs_MET SINGLE, AA_Bact_Abs_LYS SINGLE, AA_Bact_Abs_ARG SINGLE, AA_Bact_Abs_THR SINGLE, AA_Bact_Abs_LEU SINGLE, " & _
            "AA_Bact_Abs_ILE SINGLE, AA_Bact_Abs_VAL SINGLE, AA_Bact_Abs_HIS SINGLE, AA_Bact_Abs_PHE SINGLE, AA_Bact_Abs_TRP SINGLE, " & _
            "AA_Feed_Abs_MET SINGLE, AA_Feed_Abs_LYS SINGLE, AA_Feed_Abs_ARG SINGLE, AA_Feed_Abs_THR SINGLE, AA_Feed_Abs_LEU SINGLE, " & _
            "AA_Feed_Abs_ILE SINGLE, AA_Feed_Abs_VAL SINGLE, AA_Feed_Abs_HIS SINGLE, AA_Feed_Abs_PHE SINGLE, AA_Feed_Abs_TRP SINGLE, " & _
            "AA_Abs_MET SINGLE, AA_Abs_LYS SINGLE, AA_Abs_ARG SINGLE, AA_Abs_THR SINGLE, AA_Abs_LEU SINGLE, " & _
            "AA_Abs_ILE SINGLE, AA_Abs_VAL SINGLE, AA_Abs_HIS SINGLE, AA_Abs_PHE SINGLE, AA_Abs_TRP SINGLE, AA_Total_Abs SINGLE)"

        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                ' LowerTract_2 must be created, as must LowerTract_1, for a lower-tract result to
                ' be stored whole.
                .ExecuteNonQuery()
            Catch ex
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' The four macronutrient groups (CHO, Prt, EE and Ash) each carry Balance_w_Micro and
        ' Balance_wo_Micro columns. Ash also has a separate Ash_BAA_ set with the same pattern.
        sTableCommand = "CREATE TABLE Fecal (LocationName STRING, CattleName STRING, CaptureDate DATE, " & _
            "Total_FF_RUCA1 SINGLE, Total_FF_RUCA2 SINGLE, Total_FF_RUCA3 SINGLE, Total_FF_RUCA4 SINGLE, Total_FF_RUCB1 SINGLE, Total_FF_RUCB2 SINGLE, " & _
            "Total_FF_RUCB3 SINGLE, Total_FF_RUCC SINGLE, Total_FF_RUPA SINGLE, Total_FF_RUPB1 SINGLE, Total_FF_RUPB2 SINGLE, Total_FF_RUPB3 SINGLE, " & _
            "Total_FF_RUPC SINGLE, Total_FF_Ash SINGLE, " & _
            "Total_Feed_EE_wo_FatModel SINGLE, Total_Bact_EE_wo_FatModel SINGLE, " & _
            "FC_Fecal_TP SINGLE, FC_Fecal_CW SINGLE, FC_Fecal_NA SINGLE, FC_Fecal_CHO SINGLE, FC_Fecal_EE SINGLE, FC_Fecal_Ash SINGLE, " & _
            "NFC_Fecal_TP SINGLE, NFC_Fecal_CW SINGLE, NFC_Fecal_NA SINGLE, NFC_Fecal_CHO SINGLE, NFC_Fecal_EE SINGLE, NFC_Fecal_Ash SINGLE, " & _
            "Micro_Fecal_TP SINGLE, Micro_Fecal_CW SINGLE, Micro_Fecal_NA SINGLE, Micro_Fecal_CHO SINGLE, Micro_Fecal_EE SINGLE, Micro_Fecal_Ash SINGLE, " & _
            "Feed_Fecal_Ash SINGLE, Bacterial_Fecal_Ash SINGLE, Total_Fecal_Ash SINGLE, " & _
            "Feed_Fecal_C12_0 SINGLE, Feed_Fecal_C14_0 SINGLE, Feed_Fecal_C16_0 SINGLE, Feed_Fecal_C16_1 SINGLE, Feed_Fecal_C18_0 SINGLE, " & _
            "Feed_Fecal_C18_1_Trans SINGLE, Feed_Fecal_C18_1_Cis SINGLE, Feed_Fecal_C18_2 SINGLE, Feed_Fecal_C18_3 SINGLE, Feed_Fecal_Other SINGLE, " & _
            "Feed_Fecal_Glycerol SINGLE, Feed_Fecal_Pigment SINGLE, " & _
            "Micro_Fecal_C12_0 SINGLE, Micro_Fecal_C14_0 SINGLE, Micro_Fecal_C16_0 SINGLE, Micro_Fecal_C16_1 SINGLE, Micro_Fecal_C18_0 SINGLE, " & _
            "Micro_Fecal_C18_1_Trans SINGLE, Micro_Fecal_C18_1_Cis SINGLE, Micro_Fecal_C18_2 SINGLE, Micro_Fecal_C18_3 SINGLE, Micro_Fecal_Other SINGLE, " & _
            "Micro_Fecal_Glycerol SINGLE, Micro_Fecal_Pigment SINGLE, " & _
            "Fecal_C12_0 SINGLE, Fecal_C14_0 SINGLE, Fecal_C16_0 SINGLE, Fecal_C16_1 SINGLE, Fecal_C18_0 SINGLE, " & _
            "Fecal_C18_1_Trans SINGLE, Fecal_C18_1_Cis SINGLE, Fecal_C18_2 SINGLE, Fecal_C18_3 SINGLE, Fecal_Other SINGLE, Fecal_Glycerol SINGLE, Fecal_Pigment SINGLE, " & _
            "FeedAbsCHO SINGLE, FeedAbsProtein SINGLE, FeedAbsEE SINGLE, " & _
            "FeedAbsAsh SINGLE, MicroAbsCHO SINGLE, MicroAbsProtein SINGLE, MicroAbsEE SINGLE, MicroAbsAsh SINGLE, " & _
            "FeedFecalCHO SINGLE, FeedFecalProtein SINGLE, FeedFecalEE SINGLE, FeedFecalFA SINGLE, FeedFecalGlycerol SINGLE, " & _
            "FeedFecalPigment SINGLE, FeedFecalAsh SINGLE, " & _
            "MicroFecalCHO SINGLE, MicroFecalProtein SINGLE, MicroFecalEE SINGLE, MicroFecalAsh SINGLE, " & _
            "Micro_and_Feed_FecalCHO SINGLE, Micro_and_Feed_FecalProtein SINGLE, Micro_and_Feed_FecalEE SINGLE, Micro_and_Feed_FecalAsh SINGLE, " & _
            "EndoFecalFat SINGLE, EndoFecalAsh SINGLE, IDM SINGLE, EndoFecalProtein SINGLE, " & _
            "TotalFecalProtein SINGLE, TotalFecalCHO SINGLE, TotalFecalFat SINGLE, TotalFecalAsh SINGLE, TotalFecalDM SINGLE, " & _
            "CHO_RumDegFeed SINGLE, CHO_FeedAbs SINGLE, CHO_MicroAbs SINGLE, CHO_FeedFecal SINGLE, CHO_MicroFecal SINGLE, " & _
            "CHO_Balance_w_Micro SINGLE, CHO_Balance_wo_Micro SINGLE, CHO_Micro_Eff SINGLE, CHO_Micro_Eff_w_MicroEE SINGLE, " & _
            "Prt_Intake SINGLE, Prt_RumDegFeed SINGLE, Prt_FeedAbs SINGLE, Prt_MicroAbs SINGLE, Prt_FeedFecal SINGLE, Prt_MicroFecal SINGLE, Prt_Balance_w_Micro SINGLE, " & _
            "Prt_Balance_wo_Micro SINGLE, Prt_Micro_Eff SINGLE, " & _
            "EE_RumDegFeed SINGLE, EE_FeedAbs SINGLE, EE_MicroAbs SINGLE, EE_FeedFecal SINGLE, EE_MicroFecal SINGLE, EE_Balance_w_Micro SINGLE, EE_Balance_wo_Micro SINGLE, EE_Micro_Eff SINGLE, " & _
            "Ash_RumDegFeed SINGLE, Ash_FeedAbs SINGLE, Ash_MicroAbs SINGLE, Ash_FeedFecal SINGLE, Ash_MicroFecal SINGLE, Ash_Balance_w_Micro SINGLE, Ash_Balance_wo_Micro SINGLE, Ash_Micro_Eff SINGLE, " & _
            "Ash_BAA_Intake SINGLE, Ash_BAA_RumDegFeed SINGLE, Ash_BAA_FeedAbs SINGLE, Ash_BAA_MicroAbs SINGLE, Ash_BAA_FeedFecal SINGLE, Ash_BAA_MicroFecal SINGLE, Ash_BAA_Balance_w_Micro SINGLE, Ash_BAA_Balance_wo_Micro SINGLE)"

        ' The nutrient groups in Fecal are not all alike. Prt and Ash_BAA each have an _Intake
        ' column, while CHO, EE and Ash start at _RumDegFeed. CHO alone has a second efficiency
        ' column, CHO_Micro_Eff_w_MicroEE, and Ash_BAA has no _Micro_Eff column at all.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' This is the last per-animal table. Past this point only farm-level feed tables
                ' are created, none of which has LocationName or CattleName.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the FarmFeeds table within the Output .mdb file.
        sTableCommand = "CREATE TABLE FarmFeeds(FeedName STRING, Source STRING, SourceID STRING, Mill_ID STRING, CaptureDate DATE, IsComposite BIT, WorkingPrice SINGLE, IndependentWorkingPrice BIT, " & _
                    "Unlockable BIT, LastUpdateDate DATE, LastEditedBy STRING, Price_LastUpdateDate DATE, " & _
                    "PWD STRING(255), " & _
                    "InventoryAmount SINGLE, InventoryDays INTEGER, ShrinkPercentage SINGLE, MinPercentageUsed SINGLE, Notes MEMO)"

        ' In FarmFeeds, PWD is given an explicit length of 255, while Notes is MEMO so it can hold
        ' text longer than any STRING column. The five leading columns (FeedName, Source,
        ' SourceID, Mill_ID, CaptureDate) are repeated in every feed table. They are the only
        ' columns a row here shares with its rows in FeedData1 to FeedData4 and with Rations.
        With cmd
            ' FarmFeeds mixes BIT flags (IsComposite, IndependentWorkingPrice, Unlockable) with
            ' two separate dates, LastUpdateDate and Price_LastUpdateDate, alongside CaptureDate.
            ' The three DATE columns are independent, and nothing in the table ties one to
            ' another.
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' If FarmFeeds fails, none of the FeedData or composite tables are created, so the
                ' file holds animal outputs but no feed definitions.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the FeedData1 table within the Output .mdb file.
        sTableCommand = "CREATE TABLE FeedData1(FeedName STRING, Source STRING, SourceID STRING, Mill_ID STRING, CaptureDate DATE, JALNENEX_ID STRING, " & _
                    "FeedType STRING, VaryDM BIT, BasePrice SINGLE, Purchased BIT, " & _
                    "OnFarm BIT, Available BIT, Density SINGLE, FeedDataSource STRING)"

        ' FeedData1 to FeedData4 each start with the same five identity columns as FarmFeeds, and
        ' together they make up one feed's data.
        With cmd
            ' FeedData1 has two source-like text columns, Source (part of the identity) and
            ' FeedDataSource, which is stored after the flags. They are separate columns, and only
            ' Source takes part in matching rows across the feed tables.
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' Failures from here to the end leave a file whose feed data is only partly
                ' defined, until the transaction is rolled back by Close.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the FeedData2 table within the Output .mdb file.
        sTableCommand = "CREATE TABLE FeedData2(FeedName STRING, Source STRING, SourceID STRING, Mill_ID STRING, CaptureDate DATE, " & _
                    "DM SINGLE, Conc SINGLE, Forage SINGLE, CP SINGLE, SP SINGLE, NPN SINGLE, ADIP SINGLE, NDIP SINGLE, NFC SINGLE, Acetic SINGLE, " & _
                    "Propionic SINGLE, Butyric SINGLE, Lactic SINGLE, OtherOAs SINGLE, Sugar SINGLE, Starch SINGLE, SolFiber SINGLE, ADF SINGLE, NDF SINGLE, " & _
                    "peNDF SINGLE, Lignin SINGLE, Ash SINGLE, L1_RUP_1X SINGLE, EE SINGLE, TFA_EE SINGLE, TFA_DM SINGLE, Glycerol SINGLE, Pigment SINGLE, C12_0 SINGLE, " & _
                    "C14_0 SINGLE, C16_0 SINGLE, C16_1 SINGLE, C18_0 SINGLE, C18_1_Trans SINGLE, C18_1_Cis SINGLE, C18_2 SINGLE, C18_3 SINGLE, OtherLipid SINGLE, " & _
                    "CHO_A1_kd SINGLE, CHO_A2_kd SINGLE, CHO_A3_kd SINGLE, CHO_A4_kd SINGLE, CHO_B1_kd SINGLE, CHO_B2_kd SINGLE, CHO_B3_kd SINGLE, CHO_C_kd SINGLE, " & _
                    "Prot_A_kd SINGLE, Prot_B1_kd SINGLE, Prot_B2_kd SINGLE, Prot_B3_kd SINGLE, Prot_C_kd SINGLE, LipolysisRate SINGLE, AdjFactor SINGLE, CHO_A1_ID SINGLE, " & _
                    "CHO_A2_ID SINGLE, CHO_A3_ID SINGLE, CHO_A4_ID SINGLE, CHO_B1_ID SINGLE, CHO_B2_ID SINGLE, CHO_B3_ID SINGLE, CHO_C_ID SINGLE, Prot_A_ID SINGLE, " & _
                    "Prot_B1_ID SINGLE, Prot_B2_ID SINGLE, Prot_B3_ID SINGLE, Prot_C_ID SINGLE, Fat_ID SINGLE, Ash_ID SINGLE, C12_0_ID SINGLE, C14_0_ID SINGLE, C16_0_ID SINGLE, " & _
                    "C16_1_ID SINGLE, C18_0_ID SINGLE, C18_1_Trans_ID SINGLE, C18_1_Cis_ID SINGLE, C18_2_ID SINGLE, C18_3_ID SINGLE, OtherLipid_ID SINGLE, NEl_3X SINGLE)"


        ' Apart from the identity columns, FeedData2 has the same column list as
        ' CompositeFeedData2. A column added to one of them must be added to the other.
        With cmd
            ' FeedData2 holds the per-feed composition, rate (_kd) and digestibility (_ID) figures
            ' for the CHO and protein fractions and the fatty acids. Fat_ID and Ash_ID have no
            ' matching _kd column.
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' Because FeedData2 and CompositeFeedData2 must stay column-for-column alike, a
                ' definition that fails here would usually fail the same way at
                ' CompositeFeedData2.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the FeedData3 table within the Output .mdb file.
        sTableCommand = "CREATE TABLE FeedData3(FeedName STRING, Source STRING, SourceID STRING, Mill_ID STRING, CaptureDate DATE, " & _
                    "Ca SINGLE, P SINGLE, Mg SINGLE, K SINGLE, S SINGLE, Na SINGLE, Cl SINGLE, Fe SINGLE, Zn SINGLE, Cu SINGLE, " & _
                    "Mn SINGLE, Se SINGLE, Co SINGLE, I SINGLE, VitA SINGLE, VitD SINGLE, VitE SINGLE, Met SINGLE, Lys SINGLE, Arg SINGLE, Thr SINGLE, " & _
                    "Leu SINGLE, Ile SINGLE, Val SINGLE, His SINGLE, Phe SINGLE, Trp SINGLE, Leucine SINGLE, Isoleucine SINGLE, Valine SINGLE, " & _
                    "Ca_BioAvail SINGLE, P_BioAvail SINGLE, Mg_BioAvail SINGLE, K_BioAvail SINGLE, S_BioAvail SINGLE, Na_BioAvail SINGLE, " & _
                    "Cl_BioAvail SINGLE, Fe_BioAvail SINGLE, Zn_BioAvail SINGLE, Cu_BioAvail SINGLE, Mn_BioAvail SINGLE, Se_BioAvail SINGLE, " & _
                    "Co_BioAvail SINGLE, I_BioAvail SINGLE, VitA_BioAvail SINGLE, VitD_BioAvail SINGLE, VitE_BioAvail SINGLE, Monensin SINGLE, " & _
                    "Lasalocid SINGLE, Decoquinate SINGLE, Yeast SINGLE, Beta_Agonist SINGLE, Virginiamycin SINGLE, Aureomycin SINGLE, Chlortetracycline SINGLE, " & _
                    "Oxytetracycline SINGLE, Salinomycin SINGLE, Zinc_Bacitracin SINGLE, Niacin SINGLE, Biotin SINGLE, Choline SINGLE, Chromium SINGLE, " & _
                    "Org_Chromium SINGLE, Org_Zinc SINGLE, Org_Copper SINGLE, Org_Manganese SINGLE, Org_Selenium SINGLE, Org_Cobalt SINGLE, Enzymes SINGLE, Toxin_Binders SINGLE, " & _
                    "Flavor SINGLE, Inputted_DCAD1 SINGLE, Inputted_DCAD2 SINGLE)"


        ' Apart from the identity columns, FeedData3 has the same column list as
        ' CompositeFeedData3, and a change to one must be made to the other.
        With cmd
            ' FeedData3 has both Leu and Leucine, Ile and Isoleucine, and Val and Valine as
            ' distinct columns. The ten amino-acid columns here are written in mixed case (Met,
            ' Lys), where other tables use MET, LYS. Jet treats those spellings as equal, but the
            ' extra Leucine/Isoleucine/Valine columns are truly separate.
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' A failure here leaves FeedData1 and FeedData2 in place under the transaction but
                ' no mineral or additive data for feeds.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the FeedData4 table within the Output .mdb file.
        sTableCommand = "CREATE TABLE FeedData4(FeedName STRING, Source STRING, SourceID STRING, Mill_ID STRING, CaptureDate DATE, " & _
                    "RUP SINGLE, Urea SINGLE, Vegetable_Fat SINGLE, Animal_Protein SINGLE, Inputted_NEg SINGLE, Inputted_NEm SINGLE, Inputted_TDN SINGLE, " & _
                    "Salt SINGLE, Organic_Fe SINGLE, Carotene SINGLE, Beta_Carotene SINGLE, Thiamine SINGLE, Amprolium SINGLE, Bambermycin SINGLE, " & _
                    "Fenbendazole SINGLE, MGA SINGLE, Neomycin_Base SINGLE, Rabon SINGLE, Rumatel SINGLE, Tylosin SINGLE, Tilmicosin SINGLE, EDDI SINGLE, " & _
                    "Altosid SINGLE, Clarifly SINGLE, Zilpaterol SINGLE, Natural_Vit_E SINGLE, TSI SINGLE, Gosypol SINGLE, DHA SINGLE, EPA SINGLE, Molybdenum SINGLE, " & _
                    "Aflatoxin_B1 SINGLE, Aflatoxin_B2 SINGLE, Aflatoxin_G1 SINGLE, Aflatoxin_G2 SINGLE, Vomitoxin SINGLE, DON_3_Acetyl SINGLE, DON_15_Acetyl SINGLE, " & _
                    "Zearalenone SINGLE, Ochratoxin SINGLE, T2 SINGLE, Fumonisin_B1 SINGLE, Fumonisin_B2 SINGLE, Fumonisin_B3 SINGLE, Mold SINGLE, Ergot SINGLE, " & _
                    "Slaframine SINGLE, Patulin SINGLE, Citrinin SINGLE, P_Avail SINGLE, uNDF SINGLE, dNDF_x SINGLE, dStarch2 SINGLE, dStarch7 SINGLE, dNDF_In_Vitro_Hours SINGLE, " & _
                    "uNDF_For_CHO_C BIT, dNDF_12HR SINGLE, dNDF_30HR SINGLE, dNDF_72HR SINGLE, dNDF_120HR SINGLE, dNDF_240HR SINGLE, Use_UN_Ross BIT, RUN_Ross SINGLE, IUN_Ross SINGLE)"

        ' Apart from the identity columns, FeedData4 has the same column list as
        ' CompositeFeedData4, and a change to one must be made to the other.
        With cmd
            ' FeedData4 places two BIT columns, uNDF_For_CHO_C and Use_UN_Ross, among SINGLE
            ' values. Code that writes rows by position must pass a Boolean at those two slots and
            ' a number everywhere else.
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' FeedData4 is the last plain feed table. After it the composite tables repeat the
                ' same layout with a larger identity.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the CompositeFeeds table within the Output .mdb file.
        sTableCommand = "CREATE TABLE CompositeFeeds(CompositeName STRING, Source STRING, SourceID STRING, Mill_ID STRING, FeedName STRING, " & _
                    "FeedSource STRING, FeedSourceID STRING, FeedMill_ID STRING, CaptureDate DATE, DMper SINGLE, FdIndex INTEGER, " & _
                    "IsComposite BIT, WorkingPrice SINGLE, IndependentWorkingPrice BIT, Unlockable BIT, LastUpdateDate DATE, " & _
                    "LastEditedBy STRING, Price_LastUpdateDate DATE, PWD STRING(255), Notes MEMO, MinCompAmt SINGLE, MaxCompAmt SINGLE, " & _
                    "LDC_DefaultAmt SINGLE, LBC_DefaultAmt SINGLE, DC_DefaultAmt SINGLE, RH_DefaultAmt SINGLE, GF_DefaultAmt SINGLE, DP_DefaultAmt SINGLE, " & _
                    "LDC_Opt_Min SINGLE, LDC_Opt_Max SINGLE, LBC_Opt_Min SINGLE, LBC_Opt_Max SINGLE, DC_Opt_Min SINGLE, DC_Opt_Max SINGLE, " & _
                    "RH_Opt_Min SINGLE, RH_Opt_Max SINGLE, GF_Opt_Min SINGLE, GF_Opt_Max SINGLE, DP_Opt_Min SINGLE, DP_Opt_Max SINGLE)"

        ' Each CompositeFeeds row is identified by two sets of columns. CompositeName, Source,
        ' SourceID and Mill_ID identify the composite; FeedName, FeedSource, FeedSourceID and
        ' FeedMill_ID identify the ingredient. The default-amount and Opt_Min/Opt_Max columns at
        ' the end are the same set used in Default_Opt_and_Amounts.
        With cmd
            ' CompositeFeeds is the only feed table with an INTEGER column, FdIndex, and it is
            ' where the composite-specific DMper value sits. Its FarmFeeds-style columns
            ' (WorkingPrice, Unlockable, PWD, Notes and the rest) appear once for every ingredient
            ' row, so one composite's price fields are repeated across its rows.
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' If CompositeFeeds fails, none of the four CompositeFeedData tables are
                ' attempted.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the CompositeFeedData1 table within the Output .mdb file.
        sTableCommand = "CREATE TABLE CompositeFeedData1(CompositeName STRING, Source STRING, SourceID STRING, Mill_ID STRING, FeedName STRING, " & _
                    "FeedSource STRING, FeedSourceID STRING, FeedMill_ID STRING, CaptureDate DATE, " & _
                    "Feed_JALNENEX_ID STRING, FeedType STRING, VaryDM BIT, BasePrice SINGLE, Purchased BIT, OnFarm BIT, Available BIT, Density SINGLE, FeedDataSource STRING)"

        ' Here the id column is named Feed_JALNENEX_ID, where FeedData1 calls it JALNENEX_ID. Code
        ' that copies between the two tables must map that one name.
        With cmd
            ' The nine identity columns appear in the same order in all four CompositeFeedData
            ' tables and in CompositeFeeds itself. Joining them takes all nine, since
            ' CompositeName alone or FeedName alone can repeat across rows.
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' The message text is the only thing kept from a failure here, as everywhere in
                ' the method.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the CompositeFeedData2 table within the Output .mdb file.
        sTableCommand = "CREATE TABLE CompositeFeedData2(CompositeName STRING, Source STRING, SourceID STRING, Mill_ID STRING, FeedName STRING, " & _
                    "FeedSource STRING, FeedSourceID STRING, FeedMill_ID STRING, CaptureDate DATE, " & _
                    "DM SINGLE, Conc SINGLE, Forage SINGLE, CP SINGLE, SP SINGLE, NPN SINGLE, ADIP SINGLE, NDIP SINGLE, NFC SINGLE, Acetic SINGLE, " & _
                    "Propionic SINGLE, Butyric SINGLE, Lactic SINGLE, OtherOAs SINGLE, Sugar SINGLE, Starch SINGLE, SolFiber SINGLE, ADF SINGLE, NDF SINGLE, " & _
                    "peNDF SINGLE, Lignin SINGLE, Ash SINGLE, L1_RUP_1X SINGLE, EE SINGLE, TFA_EE SINGLE, TFA_DM SINGLE, Glycerol SINGLE, Pigment SINGLE, C12_0 SINGLE, " & _
                    "C14_0 SINGLE, C16_0 SINGLE, C16_1 SINGLE, C18_0 SINGLE, C18_1_Trans SINGLE, C18_1_Cis SINGLE, C18_2 SINGLE, C18_3 SINGLE, OtherLipid SINGLE, " & _
                    "CHO_A1_kd SINGLE, CHO_A2_kd SINGLE, CHO_A3_kd SINGLE, CHO_A4_kd SINGLE, CHO_B1_kd SINGLE, CHO_B2_kd SINGLE, CHO_B3_kd SINGLE, CHO_C_kd SINGLE, " & _
                    "Prot_A_kd SINGLE, Prot_B1_kd SINGLE, Prot_B2_kd SINGLE, Prot_B3_kd SINGLE, Prot_C_kd SINGLE, LipolysisRate SINGLE, AdjFactor SINGLE, CHO_A1_ID SINGLE, " & _
                    "CHO_A2_ID SINGLE, CHO_A3_ID SINGLE, CHO_A4_ID SINGLE, CHO_B1_ID SINGLE, CHO_B2_ID SINGLE, CHO_B3_ID SINGLE, CHO_C_ID SINGLE, Prot_A_ID SINGLE, " & _
                    "Prot_B1_ID SINGLE, Prot_B2_ID SINGLE, Prot_B3_ID SINGLE, Prot_C_ID SINGLE, Fat_ID SINGLE, Ash_ID SINGLE, C12_0_ID SINGLE, C14_0_ID SINGLE, C16_0_ID SINGLE, " & _
                    "C16_1_ID SINGLE, C18_0_ID SINGLE, C18_1_Trans_ID SINGLE, C18_1_Cis_ID SINGLE, C18_2_ID SINGLE, C18_3_ID SINGLE, OtherLipid_ID SINGLE, NEl_3X SINGLE)"


        ' The composite feed tables start with the same nine columns as CompositeFeeds; the
        ' ingredient data follows.
        With cmd
            ' Apart from its nine identity columns, this list must match FeedData2 exactly, in the
            ' same order, for the pair to stay usable by the same positional code.
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' Past this point only the last two composite tables and Default_Opt_and_Amounts
                ' remain before the Commit.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the CompositeFeedData3 table within the Output .mdb file.
        sTableCommand = "CREATE TABLE CompositeFeedData3(CompositeName STRING, Source STRING, SourceID STRING, Mill_ID STRING, FeedName STRING, " & _
                    "FeedSource STRING, FeedSourceID STRING, FeedMill_ID STRING, CaptureDate DATE, " & _
                    "Ca SINGLE, P SINGLE, Mg SINGLE, K SINGLE, S SINGLE, Na SINGLE, Cl SINGLE, Fe SINGLE, Zn SINGLE, Cu SINGLE, " & _
                    "Mn SINGLE, Se SINGLE, Co SINGLE, I SINGLE, VitA SINGLE, VitD SINGLE, VitE SINGLE, Met SINGLE, Lys SINGLE, Arg SINGLE, Thr SINGLE, " & _
                    "Leu SINGLE, Ile SINGLE, Val SINGLE, His SINGLE, Phe SINGLE, Trp SINGLE, Leucine SINGLE, Isoleucine SINGLE, Valine SINGLE, " & _
                    "Ca_BioAvail SINGLE, P_BioAvail SINGLE, Mg_BioAvail SINGLE, K_BioAvail SINGLE, S_BioAvail SINGLE, Na_BioAvail SINGLE, " & _
                    "Cl_BioAvail SINGLE, Fe_BioAvail SINGLE, Zn_BioAvail SINGLE, Cu_BioAvail SINGLE, Mn_BioAvail SINGLE, Se_BioAvail SINGLE, " & _
                    "Co_BioAvail SINGLE, I_BioAvail SINGLE, VitA_BioAvail SINGLE, VitD_BioAvail SINGLE, VitE_BioAvail SINGLE, Monensin SINGLE, " & _
                    "Lasalocid SINGLE, Decoquinate SINGLE, Yeast SINGLE, Beta_Agonist SINGLE, Virginiamycin SINGLE, Aureomycin SINGLE, Chlortetracycline SINGLE, " & _
                    "Oxytetracycline SINGLE, Salinomycin SINGLE, Zinc_Bacitracin SINGLE, Niacin SINGLE, Biotin SINGLE, Choline SINGLE, Chromium SINGLE, " & _
                    "Org_Chromium SINGLE, Org_Zinc SINGLE, Org_Copper SINGLE, Org_Manganese SINGLE, Org_Selenium SINGLE, Org_Cobalt SINGLE, Enzymes SINGLE, Toxin_Binders SINGLE, " & _
                    "Flavor SINGLE, Inputted_DCAD1 SINGLE, Inputted_DCAD2 SINGLE)"


        ' CompositeFeedData3 repeats the FeedData3 mineral, amino-acid and additive list after the
        ' nine composite identity columns. That includes the separate Leu/Leucine, Ile/Isoleucine
        ' and Val/Valine pairs and the two Inputted_DCAD columns.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' A failure here, as with any table, leaves the file on disk with only the tables
                ' created so far, and those uncommitted.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the CompositeFeedData4 table within the Output .mdb file.
        sTableCommand = "CREATE TABLE CompositeFeedData4(CompositeName STRING, Source STRING, SourceID STRING, Mill_ID STRING, FeedName STRING, " & _
                    "FeedSource STRING, FeedSourceID STRING, FeedMill_ID STRING, CaptureDate DATE, " & _
                    "RUP SINGLE, Urea SINGLE, Vegetable_Fat SINGLE, Animal_Protein SINGLE, Inputted_NEg SINGLE, Inputted_NEm SINGLE, Inputted_TDN SINGLE, " & _
                    "Salt SINGLE, Organic_Fe SINGLE, Carotene SINGLE, Beta_Carotene SINGLE, Thiamine SINGLE, Amprolium SINGLE, Bambermycin SINGLE, " & _
                    "Fenbendazole SINGLE, MGA SINGLE, Neomycin_Base SINGLE, Rabon SINGLE, Rumatel SINGLE, Tylosin SINGLE, Tilmicosin SINGLE, EDDI SINGLE, " & _
                    "Altosid SINGLE, Clarifly SINGLE, Zilpaterol SINGLE, Natural_Vit_E SINGLE, TSI SINGLE, Gosypol SINGLE, DHA SINGLE, EPA SINGLE, Molybdenum SINGLE, " & _
                    "Aflatoxin_B1 SINGLE, Aflatoxin_B2 SINGLE, Aflatoxin_G1 SINGLE, Aflatoxin_G2 SINGLE, Vomitoxin SINGLE, DON_3_Acetyl SINGLE, DON_15_Acetyl SINGLE, " & _
                    "Zearalenone SINGLE, Ochratoxin SINGLE, T2 SINGLE, Fumonisin_B1 SINGLE, Fumonisin_B2 SINGLE, Fumonisin_B3 SINGLE, Mold SINGLE, Ergot SINGLE, " & _
                    "Slaframine SINGLE, Patulin SINGLE, Citrinin SINGLE, P_Avail SINGLE, uNDF SINGLE, dNDF_x SINGLE, dStarch2 SINGLE, dStarch7 SINGLE, dNDF_In_Vitro_Hours SINGLE, " & _
                    "uNDF_For_CHO_C BIT, dNDF_12HR SINGLE, dNDF_30HR SINGLE, dNDF_72HR SINGLE, dNDF_120HR SINGLE, dNDF_240HR SINGLE, Use_UN_Ross BIT, RUN_Ross SINGLE, IUN_Ross SINGLE)"

        ' Apart from identity, this list must equal FeedData4, including the two BIT columns at
        ' the same positions.
        With cmd
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' CompositeFeedData4 is the last composite table. Only Default_Opt_and_Amounts
                ' follows before the Commit.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        'Create the Default_Opt_and_Amounts table within the Output .mdb file.
        sTableCommand = "CREATE TABLE Default_Opt_and_Amounts(FeedName STRING, Source STRING, SourceID STRING, Mill_ID STRING, CaptureDate DATE, " & _
                    "MinCompAmt SINGLE, MaxCompAmt SINGLE, LDC_DefaultAmt SINGLE, LBC_DefaultAmt SINGLE, DC_DefaultAmt SINGLE, RH_DefaultAmt SINGLE, GF_DefaultAmt SINGLE, DP_DefaultAmt SINGLE, " & _
                    "LDC_Opt_Min SINGLE, LDC_Opt_Max SINGLE, LBC_Opt_Min SINGLE, LBC_Opt_Max SINGLE, DC_Opt_Min SINGLE, DC_Opt_Max SINGLE, " & _
                    "RH_Opt_Min SINGLE, RH_Opt_Max SINGLE, GF_Opt_Min SINGLE, GF_Opt_Max SINGLE, DP_Opt_Min SINGLE, DP_Opt_Max SINGLE)"

        ' Default_Opt_and_Amounts uses the five feed identity columns, then the same amount and
        ' Opt_Min/Opt_Max columns, in the same order, as the end of CompositeFeeds.
        With cmd
            ' Default_Opt_and_Amounts keys on the five-column feed identity of FarmFeeds, not the
            ' nine-column composite identity. Its 20 amount columns begin with MinCompAmt and
            ' MaxCompAmt, followed by six default amounts and six Opt_Min/Opt_Max pairs, in the
            ' order LDC, LBC, DC, RH, GF, DP.
            .Connection = cnOutputs
            .CommandText = sTableCommand

            'Execute the command.
            Try
                .ExecuteNonQuery()
            Catch ex
                ' This is the last CREATE TABLE. Only when it succeeds does control reach the
                ' Commit below.
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' The Commit runs only if every statement above succeeded, since each failure rethrows at
        ' once. A failure in any earlier statement skips this block entirely and leaves the
        ' pending transaction to the Close in the Finally.
        Try
            ' Until this Commit, the Info row inserted above is not yet committed.
            tran.Commit()
        Catch ex
            ' Reached only when Commit itself fails. If Rollback also throws, that exception
            ' leaves the method unwrapped in place of the ApplicationException on the next line,
            ' and the Finally still runs.
            tran.Rollback()
            ' The caller sees the Commit failure the same way it sees any statement failure, as an
            ' ApplicationException holding only the message.
            Throw New ApplicationException(ex.Message)
        End Try

        Finally
            ' Closing the connection also rolls back a transaction that is still pending.
            cmd.Dispose()
            ' Close runs on every path out of the Try: after a successful Commit, after a failed
            ' one, and after any statement failure. On the success path the transaction is already
            ' committed, so closing ends nothing pending, and the file is left ready to be
            ' reopened with the same password.
            cnOutputs.Close()
        End Try

    End Sub

End Module ' mod_Output_DB_Functions

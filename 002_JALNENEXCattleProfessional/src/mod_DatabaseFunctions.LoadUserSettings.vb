' Reads the user settings database into program-wide state and creates new, empty feedbank
' database files. LoadUserSettings opens one OleDb connection and runs three queries in turn on a
' single command object. The cattle input defaults fill ProgramSettings.CattleInputsDefaults,
' keyed by animal type. The recipe outputs fill User_Default_ROs and are topped up from a fixed
' list of nutrient outputs. The optimizer settings overwrite DefaultOptSettings. Gaps are repaired
' along the way: added outputs are written back through SaveDefaultRecipeOutputs, and an
' unreadable target-BCS days value makes the settings file get deleted and rebuilt once the
' connection is closed. Create_Feedbank builds a password-protected Jet database through ADOX and
' then passes its path to Create_Feedbank_Tables.
Imports JALNENEX.Cattle_Class_Library
Imports ADOX
Imports System.IO

Partial Module mod_DatabaseFunctions

    ''' <summary>
    ''' Loads settings from the database at FilePathName, opened with SettingsDBsPwd. Errors while
    ''' reading the cattle defaults or the optimizer settings are not caught here, so they leave the
    ''' sub after the connection is closed. Errors in the recipe output step are absorbed and leave
    ''' an empty output list. Despite the read-only note below, the file may still be written (new
    ''' outputs) or deleted and rebuilt (missing column).
    ''' </summary>
    Public Sub LoadUserSettings(FilePathName As String)
        Dim OleDbConn_temp As System.Data.OleDb.OleDbConnection
        Dim OleDbCmd_temp As System.Data.OleDb.OleDbCommand
        ' Starts as Nothing so the outer Finally can tell whether any reader was created before a
        ' failure.
        Dim OleDbDR_temp As System.Data.OleDb.OleDbDataReader = Nothing

        'always going to be a read-only operation, connecting to the orig path
        Dim ConnString_temp As String = DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & SettingsDBsPwd
        OleDbConn_temp = New System.Data.OleDb.OleDbConnection(ConnString_temp)
        OleDbCmd_temp = New System.Data.OleDb.OleDbCommand
        ' Set when any cattle defaults row lacks a readable DaysToReachTargetBCS value. It is
        ' checked at the end to decide whether the settings file is rebuilt.
        Dim AddedNewFields As Boolean = False
        Dim DateToday As Date

        DateToday = #12:00:00 AM#
        ' The connection is opened before the Try, so a bad path or password throws straight to
        ' the caller without running the Finally below.
        OleDbConn_temp.Open()
        Try
        ' One command object serves all three queries. Each reader is closed before the next
        ' ExecuteReader, because an OleDb connection allows only one open data reader at a time.
        With OleDbCmd_temp
            .Connection = OleDbConn_temp
            .CommandText = "SELECT * FROM CattleInputs_Defaults"
            OleDbDR_temp = OleDbCmd_temp.ExecuteReader
            ' Clear runs after ExecuteReader, so a failed query leaves the previous defaults in
            ' place. A conversion error partway through the loop leaves the collection only partly
            ' filled.
            ProgramSettings.CattleInputsDefaults.Clear()

            Do While OleDbDR_temp.Read
                ' Every column is converted with CStr, CSng, CInt or CBool. A NULL in any of these
                ' columns raises an InvalidCastException that ends the whole load, except for the
                ' one column guarded below.
                Dim CI_Default As New clsCattleInputsDefaults(CStr(OleDbDR_temp("AnimalType")))
                CI_Default.AnimalType = CStr(OleDbDR_temp("AnimalType"))
                CI_Default.SolutionLevel = CStr(OleDbDR_temp("SolutionLevel"))
                CI_Default.Age = CSng(OleDbDR_temp("Age"))
                CI_Default.DaysPreg = CInt(OleDbDR_temp("DaysPreg"))
                CI_Default.DaysSinceCalving = CInt(OleDbDR_temp("DaysSinceCalving"))
                CI_Default.CalvingInterval = CInt(OleDbDR_temp("CalvingInterval"))
                CI_Default.CBW = CSng(OleDbDR_temp("CBW"))
                CI_Default.AOFC = CSng(OleDbDR_temp("AOFC"))
                CI_Default.MilkProduction = CSng(OleDbDR_temp("MilkProduction"))
                CI_Default.MilkFat = CSng(OleDbDR_temp("MilkFat"))
                CI_Default.MilkProtein = CSng(OleDbDR_temp("MilkProtein"))
                CI_Default.MilkLactose = CSng(OleDbDR_temp("MilkLactose"))
                CI_Default.RelativeMilkProduction = CInt(OleDbDR_temp("RelativeMilkProduction"))
                CI_Default.BCS5 = CSng(OleDbDR_temp("BCS5"))
                CI_Default.BCS9 = CSng(OleDbDR_temp("BCS9"))
                CI_Default.Target_BCS9 = CSng(OleDbDR_temp("Target_BCS9"))
                CI_Default.Target_BCS5 = CSng(OleDbDR_temp("Target_BCS5"))

                ' This column is read in its own Try because a settings file may not have it.
                ' Reading a missing column name throws, and a NULL value fails CInt. In either
                ' case the row gets 100 days and the file is marked for rebuilding.
                Try
                    CI_Default.DaysToReachTargetBCS = CInt(OleDbDR_temp("DaysToReachTargetBCS"))
                Catch ex As Exception
                    CI_Default.DaysToReachTargetBCS = 100
                    AddedNewFields = True
                End Try

                CI_Default.BreedType = CStr(OleDbDR_temp("BreedType"))
                CI_Default.BreedingSystem = CStr(OleDbDR_temp("BreedingSystem"))
                CI_Default.Breed_1 = CStr(OleDbDR_temp("Breed_1"))
                CI_Default.Breed_2 = CStr(OleDbDR_temp("Breed_2"))
                CI_Default.Breed_3 = CStr(OleDbDR_temp("Breed_3"))
                CI_Default.Additive = CStr(OleDbDR_temp("Additive"))

                CI_Default.HairDepth = CSng(OleDbDR_temp("HairDepth"))
                CI_Default.CoatCondition = CStr(OleDbDR_temp("CoatCondition"))
                CI_Default.Panting = CStr(OleDbDR_temp("Panting"))
                CI_Default.ScaleWeight = CBool(OleDbDR_temp("ScaleWeight"))
                CI_Default.HowToComputeGain = CStr(OleDbDR_temp("HowToComputeGain"))
                CI_Default.MeanSBW = CSng(OleDbDR_temp("MeanSBW"))
                CI_Default.MeanFBW = CSng(OleDbDR_temp("MeanFBW"))
                CI_Default.MatureSBW = CSng(OleDbDR_temp("MatureSBW"))
                CI_Default.MatureFBW = CSng(OleDbDR_temp("MatureFBW"))
                CI_Default.PeriodInSBW = CSng(OleDbDR_temp("PeriodInSBW"))
                CI_Default.PeriodOutSBW = CSng(OleDbDR_temp("PeriodOutSBW"))
                CI_Default.PeriodInFBW = CSng(OleDbDR_temp("PeriodInFBW"))
                CI_Default.PeriodOutFBW = CSng(OleDbDR_temp("PeriodOutFBW"))
                CI_Default.FinalSBW = CSng(OleDbDR_temp("FinalSBW"))
                CI_Default.FinalFBW = CSng(OleDbDR_temp("FinalFBW"))
                CI_Default.DaysInPeriod = CInt(OleDbDR_temp("DaysInPeriod"))
                CI_Default.ADG = CSng(OleDbDR_temp("ADG"))
                CI_Default.FinalBodyFat = CSng(OleDbDR_temp("FinalBodyFat"))

                ' Only the first row for each AnimalType is kept. Later rows with the same type
                ' are still read and converted, then discarded.
                If Not ProgramSettings.CattleInputsDefaults.ContainsKey(CI_Default.AnimalType) Then
                    ProgramSettings.CattleInputsDefaults.Add(CI_Default.AnimalType, CI_Default)
                End If
            Loop
            ' Closed here, before the command is reused for the recipe output query.
            OleDbDR_temp.Close()

            'try to pull default recipe outputs
            Try
                ' This block has its own Try, so any failure here falls to its Catch. That
                ' includes a missing table or column, a NULL value or a failed save.
                ' User_Default_ROs is then replaced with an empty list, and the load goes on to
                ' the optimizer settings.
                .CommandText = "SELECT * FROM RecipeOutputs"
                OleDbDR_temp = OleDbCmd_temp.ExecuteReader

                ' With no rows, User_Default_ROs is not reassigned and keeps whatever it held
                ' before this call. The fill-in from arrOutputs and the save also run only when
                ' rows exist.
                If OleDbDR_temp.HasRows Then
                    User_Default_ROs = New List(Of RationOutput)
                    Dim intInitialROCount As Integer
                    Dim arrOutputs() As String
                    'added NA and Cl as outputs

                    Do While OleDbDR_temp.Read = True
                        Dim RO_ToAdd As New RationOutput
                        With RO_ToAdd
                            .Output = CStr(OleDbDR_temp("OutputName"))
                            .SafeMinVal = CSng(OleDbDR_temp("SafeMinVal"))
                            .MinVal = CSng(OleDbDR_temp("MinVal"))
                            .MaxVal = CSng(OleDbDR_temp("MaxVal"))
                            .SafeMaxVal = CSng(OleDbDR_temp("SafeMaxVal"))
                            .InOpt = CBool(OleDbDR_temp("InOptimizer"))
                            .Visible = CBool(OleDbDR_temp("Visible"))
                        End With
                        'add RO to List of defaults
                        Dim ROExists As Boolean = False
                        ' Outputs are matched by exact OutputName, so a duplicate name in the
                        ' table keeps only the first row read.
                        If User_Default_ROs.Count > 0 Then
                            For i = 0 To User_Default_ROs.Count - 1
                                If User_Default_ROs.Item(i).Output = RO_ToAdd.Output Then
                                    ROExists = True
                                    Exit For
                                End If
                            Next
                        End If
                        If ROExists = False Then
                            User_Default_ROs.Add(RO_ToAdd)
                        End If
                    Loop
                    ' Counted after duplicates are dropped and before the fill-in, so a larger
                    ' count later means at least one output was added. For example, a table
                    ' holding exactly the other 18 names of arrOutputs but not "Vit-E (%Rqd)"
                    ' gives 18 here and 19 after the loop, which triggers the save.
                    intInitialROCount = User_Default_ROs.Count

                    'Make sure all microminerals are in the DEF RO table
                    'just to smooth upgrades when we add new outputs...
                    arrOutputs = {"ME", "MP", "Ca (%Rqd)", "P (%Rqd)", "K (%Rqd)", "Mg (%Rqd)", "S (%Rqd)", "Na (%Rqd)", "Cl (%Rqd)", "Fe (%Rqd)", "Zn (%Rqd)", "Co (%Rqd)", "I (%Rqd)", "Mn (%Rqd)", "Se (%Rqd)", "Cu (%Rqd)", "Vit-A (%Rqd)", "Vit-D (%Rqd)", "Vit-E (%Rqd)"}

                    ' Holds each existing name in turn while it is compared against the current
                    ' entry of arrOutputs.
                    Dim OutputName As String

                    ' Every name in arrOutputs has a matching Case below. A name added to the
                    ' array without a Case would add a RationOutput exactly as New created it,
                    ' with no Output name set by this code.
                    For i = 0 To arrOutputs.Length - 1
                        If User_Default_ROs.Count > 0 Then
                            Dim ROExists As Boolean = False
                            For j = 0 To User_Default_ROs.Count - 1
                                OutputName = User_Default_ROs.Item(j).Output
                                If arrOutputs(i) = OutputName Then
                                    ROExists = True
                                    Exit For
                                End If
                            Next
                            ' Only names absent from the table are added, so values stored in the
                            ' database are never overwritten by these built-in defaults.
                            If Not ROExists Then
                                Dim RO_ToAdd As New RationOutput
                                'add to db
                                Select Case (arrOutputs(i))
                                    ' ME and MP get SafeMinVal 98, MinVal 99, MaxVal 101 and
                                    ' SafeMaxVal 102, keeping the order SafeMin ≤ Min ≤ Max ≤
                                    ' SafeMax, and they start in the optimizer. Each mineral and
                                    ' vitamin below uses 98, 99, 100 and 101 instead, starting
                                    ' visible but outside the optimizer.
                                    Case "ME"
                                        With RO_ToAdd
                                            .Output = "ME"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 101
                                            .SafeMaxVal = 102
                                            .InOpt = True
                                            .Visible = True
                                        End With

                                    Case "MP"
                                        With RO_ToAdd
                                            .Output = "MP"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 101
                                            .SafeMaxVal = 102
                                            .InOpt = True
                                            .Visible = True
                                        End With

                                    ' The mineral and vitamin cases all set the same numbers; only
                                    ' the Output name differs between them.
                                    Case "Ca (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Ca (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "P (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "P (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "K (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "K (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Mg (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Mg (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "S (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "S (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Na (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Na (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Cl (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Cl (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Fe (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Fe (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Zn (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Zn (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Co (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Co (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "I (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "I (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Mn (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Mn (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Se (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Se (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Cu (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Cu (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Vit-A (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Vit-A (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Vit-D (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Vit-D (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                    Case "Vit-E (%Rqd)"
                                        With RO_ToAdd
                                            .Output = "Vit-E (%Rqd)"
                                            .SafeMinVal = 98
                                            .MinVal = 99
                                            .MaxVal = 100
                                            .SafeMaxVal = 101
                                            .InOpt = False
                                            .Visible = True
                                        End With
                                End Select

                                ' Added to the in-memory list only; the database is written once
                                ' after the loop, and only if the count changed.
                                User_Default_ROs.Add(RO_ToAdd)
                            End If
                        End If
                    Next

                    'If added outputs to the default list, update the defaults table
                    If intInitialROCount <> User_Default_ROs.Count Then
                        ' Writes the completed list back to the file at FilePathName, so a later
                        ' load finds every output and skips this save. A failure here is caught by
                        ' the Catch below, which also empties User_Default_ROs.
                        SaveDefaultRecipeOutputs(FilePathName)
                    End If
                End If
            Catch ex As Exception
                'this should catch people who have added new outputs to the program, but don't yet have modified accordingly.
                User_Default_ROs = New List(Of RationOutput)
            Finally
                ' Runs on success and on failure, so the recipe reader is closed before the
                ' optimizer query reuses the command.
                OleDbDR_temp.Close()
            End Try

            ' Not wrapped in its own Try, so a missing OptimizerSettings table ends the sub
            ' through the outer Finally. The command disposal and the file rebuild below are then
            ' skipped.
            .CommandText = "SELECT * FROM OptimizerSettings"
            OleDbDR_temp = OleDbCmd_temp.ExecuteReader

            ' With no rows, DefaultOptSettings keeps the values it held before this call.
            If OleDbDR_temp.HasRows Then
                ' Each row overwrites the same DefaultOptSettings fields, so with several rows the
                ' last one read wins.
                Do While OleDbDR_temp.Read
                    DefaultOptSettings.OptType = CStr(OleDbDR_temp("OptType"))
                    DefaultOptSettings.SearchType = CStr(OleDbDR_temp("SearchType"))
                    DefaultOptSettings.NumSolutions = CInt(OleDbDR_temp("NumSolutions"))
                    DefaultOptSettings.PenaltyFunction = CStr(OleDbDR_temp("PenaltyFunction"))
                    DefaultOptSettings.PopulationSize = CInt(OleDbDR_temp("PopulationSize"))
                    DefaultOptSettings.MutationRate = CSng(OleDbDR_temp("MutationRate"))
                    DefaultOptSettings.PenaltyFunctionC1 = CInt(OleDbDR_temp("PenaltyFunctionC1"))
                    DefaultOptSettings.PenaltyFunctionC2 = CInt(OleDbDR_temp("PenaltyFunctionC2"))
                    DefaultOptSettings.ResultsInDM = CBool(OleDbDR_temp("ResultsInDM"))
                Loop
            End If
            OleDbDR_temp.Close()
        End With
        Finally
            ' Covers an exit by exception from any query. On the normal path this reader has
            ' already been closed above.
            If OleDbDR_temp IsNot Nothing Then OleDbDR_temp.Close()
            ' The connection must be closed before the file is deleted below, since the open
            ' connection holds the database file.
            OleDbConn_temp.Close()
        End Try

        ' Reached only when all three queries succeeded, because an exception leaves the sub
        ' through the Finally above.
        OleDbCmd_temp.Dispose()
        OleDbCmd_temp = Nothing

        ' The defaults already loaded into ProgramSettings and User_Default_ROs stay in memory.
        ' Only the file on disk is removed and recreated at the same path.
        If AddedNewFields Then
            'Write the new fields so we don't have to check every time.
            File.Delete(FilePathName)
            ' Rebuilds the settings tables at FilePathName after the delete, so the next load can
            ' read DaysToReachTargetBCS and skip this step.
            mod_DatabaseFunctions.Create_User_Settings_Tables(FilePathName)
        End If
    End Sub

    ''' <summary>
    ''' Creates a new feedbank database file in Feedbanks_Folder_Path and then its tables. If a file
    ''' with that name already exists, it is left untouched: the user is told with a message box,
    ''' nothing is created, and no error reaches the caller.
    ''' </summary>
    Public Sub Create_Feedbank(FeedbankName As String)
        Dim MyCatalog As Catalog
        Dim ConnString As String
        Dim FeedbankNamePath As String

        ' The extension is stripped and then appended again, so "Dairy" and
        ' "Dairy.jalnenex_feedbank" both give Feedbanks_Folder_Path\Dairy.jalnenex_feedbank.
        ' Replace removes the text wherever it appears in the name, not only at the end.
        FeedbankName = FeedbankName.Replace(".jalnenex_feedbank", "")
        ' A backslash is appended here, so Feedbanks_Folder_Path is used without a trailing
        ' separator.
        FeedbankNamePath = Feedbanks_Folder_Path & "\"
        FeedbankNamePath = FeedbankNamePath & FeedbankName & ".jalnenex_feedbank"

        ' The check uses the full path built above, so "Dairy" and "Dairy.jalnenex_feedbank" both
        ' detect the same existing file.
        If File.Exists(FeedbankNamePath) Then
            MsgBox("A feedbank with this name already exists.  Please select another.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Feedbank Already Exists")
            Exit Sub
        End If

        ' ADOX Catalog is a COM object. It creates the database file itself, before any tables
        ' exist.
        MyCatalog = New Catalog
        ' Engine Type=5 selects the Jet 4.0 file format. The password set here is the one later
        ' connections to this feedbank must supply.
        ConnString = DB_Provider & "Data Source=" & FeedbankNamePath & "; Jet OLEDB:Engine Type=5; Jet OLEDB:Database Password=" & Feedbanks_PWD
        ' Catalog.Create writes the new, empty database file and leaves the catalog connected to
        ' it.
        MyCatalog.Create(ConnString)
        ' Releasing the COM object frees the catalog and the connection it holds, so
        ' Create_Feedbank_Tables can open the new file.
        If System.Runtime.InteropServices.Marshal.IsComObject(MyCatalog) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(MyCatalog)
        MyCatalog = Nothing

        ' Tables are added in a separate step through the file path, using the database created
        ' above.
        Create_Feedbank_Tables(FeedbankNamePath)
    End Sub

End Module

' Stores cattle ration outputs, optimizer feed constraints and settings, Cattle_AA_Supp_Feeds
' rows, All_In_One_Cattle entries and recipes with their feed lists in an OleDb database through
' the shared connection Sim_CN. Most writers replace rows by first deleting by key and then
' inserting fresh rows, so repeated calls leave one row per key rather than duplicates. A feed's
' identity is split into FeedName, Source, SourceID and Mill_ID by mod_Main or clsRecipe helpers,
' and these four parts, together with location and cattle names, form the composite key. Text
' values go through positional ? parameters with Nothing mapped to an empty string, while numbers
' and flags are written into the SQL text, numbers in invariant culture. Most methods open Sim_CN
' if it is closed, but the output update, the visibility toggle and the constraint lookup expect
' it to be open already.
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library


Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Replaces every output row for the location/cattle pair with the contents of ROs. It runs one
    ''' delete by the pair, then one insert per item in list order. An empty list leaves the pair
    ''' with no rows. Duplicate OutputName values in ROs are all inserted, because nothing between
    ''' the inserts removes earlier ones.
    ''' </summary>
    Sub FarmDB_Set_Ration_Outputs(ByVal LocationName As String, ByVal CattleName As String, ByVal ROs As List(Of RationOutput))
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String = "DELETE FROM RecipeOutputs WHERE LocationName = ? AND CattleName = ?"
        Dim CMD As New OleDbCommand(SQL, Sim_CN)
        ' OleDb binds ? placeholders by position, not by the @ names, so the AddWithValue order
        ' must match the placeholder order. If(x, "") sends an empty string in place of Nothing,
        ' so a null name matches rows stored with an empty string.
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

        If ROs.Count > 0 Then
            For i As Integer = 0 To ROs.Count - 1
                Dim RO As RationOutput
                RO = ROs(i)
                ' Only the three names go in as parameters. The numeric columns are written into
                ' the SQL text with InvariantCulture, so a decimal always uses a dot (1.5, not 1,5
                ' on a comma locale). The flag fields are concatenated directly into the text. The
                ' placeholder order is LocationName, CattleName, OutputName, matching the three
                ' AddWithValue calls below.
                SQL = "INSERT INTO RecipeOutputs (LocationName, CattleName, OutputName, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOptimizer, Visible, " & _
                      "MinColor, MaxColor, Warning) VALUES (?, ?, ?, " & _
                      RO.SafeMinVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & RO.MinVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                      RO.MaxVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & RO.SafeMaxVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & RO.InOpt & ", " & _
                      RO.Visible & ", " & RO.MinColor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & RO.MaxColor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                      RO.Warning & ")"
                Dim CMD2 As New OleDbCommand(SQL, Sim_CN)
                CMD2.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
                CMD2.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
                CMD2.Parameters.AddWithValue("@OutputName", If(RO.Output, ""))
                CMD2.ExecuteNonQuery()
                CMD2.Dispose()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Replaces a single output row keyed by location, cattle and RO.Output, leaving the pair's
    ''' other outputs untouched. If no row existed, the delete affects nothing and the insert simply
    ''' adds one.
    ''' </summary>
    Sub FarmDB_Set_Ration_Output(ByVal LocationName As String, ByVal CattleName As String, ByVal RO As RationOutput)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String = "DELETE FROM RecipeOutputs WHERE LocationName = ? AND CattleName = ? AND OutputName = ?"
        Dim CMD2 As New OleDbCommand(SQL, Sim_CN)
        CMD2.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD2.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD2.Parameters.AddWithValue("@OutputName", If(RO.Output, ""))
        CMD2.ExecuteNonQuery()
        CMD2.Dispose()

        ' The column order and value layout match the bulk insert in FarmDB_Set_Ration_Outputs, so
        ' a change to the RecipeOutputs columns must be made in both places.
        SQL = "INSERT INTO RecipeOutputs (LocationName, CattleName, OutputName, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOptimizer, Visible, " & _
              "MinColor, MaxColor, Warning) VALUES (?, ?, ?, " & _
              RO.SafeMinVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & RO.MinVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
              RO.MaxVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & RO.SafeMaxVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & RO.InOpt & ", " & _
              RO.Visible & ", " & RO.MinColor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & RO.MaxColor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
              RO.Warning & ")"
        Dim CMD As New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@OutputName", If(RO.Output, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Changes an existing output row in place. When no row matches the three names, the UPDATE
    ''' affects zero rows and nothing is added. Unlike the set routines, it does not open Sim_CN, so
    ''' the caller must have it open. All numbers and flags are inlined in the SQL text, which
    ''' leaves exactly three ? placeholders, all in the WHERE clause.
    ''' </summary>
    Sub FarmDB_Update_Recipe_Output(ByVal LocationName As String, ByVal CattleName As String, ByVal OutputName As String, ByVal SafeMinVal As Single, ByVal MinVal As Single, _
                                    ByVal MaxVal As Single, ByVal SafeMaxVal As Single, ByVal InOpt As Boolean, ByVal Visible As Boolean, ByVal MinColor As Integer, _
                                    ByVal MaxColor As Integer, ByVal Warning As Boolean)
        Dim SQL As String
        Dim CMD As OleDbCommand

        ' Boolean arguments concatenate as the words True or False, and the Single and Integer
        ' values are formatted with InvariantCulture so the SQL text does not depend on the user's
        ' locale.
        SQL = "UPDATE RecipeOutputs SET SafeMinVal = " & SafeMinVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", MinVal = " & MinVal.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ", MaxVal = " & MaxVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", SafeMaxVal = " & SafeMaxVal.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ", InOptimizer = " & InOpt & ", Visible = " & Visible & _
              ", MinColor = " & MinColor.ToString(Globalization.CultureInfo.InvariantCulture) & ", MaxColor = " & MaxColor.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ", Warning = " & Warning & _
              " WHERE LocationName = ? AND CattleName = ? AND OutputName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@OutputName", If(OutputName, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Sets Visible on every output row of the location/cattle pair in one statement. Like the
    ''' update above, it requires Sim_CN to be open already.
    ''' </summary>
    Sub FarmDB_Toggle_Recipe_Outputs_Show(ByVal LocationName As String, ByVal CattleName As String, ByVal Visible As Boolean)
        Dim SQL As String = "UPDATE RecipeOutputs SET Visible = " & Visible & " WHERE LocationName = ? AND CattleName = ?"
        Dim CMD As New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Replaces the constraint row for one feed of a location/cattle pair. OptFC.FeedID is split by
    ''' mod_Main into FeedName, Source, SourceID and Mill_ID. Those four parts plus the two names
    ''' form the six-column key used for both the delete and the insert; the FeedID itself is not
    ''' stored.
    ''' </summary>
    Sub FarmDB_Set_Optimizer_Feed_Constraint(ByVal LocationName As String, ByVal CattleName As String, ByVal OptFC As OptimizerFeedConstraint)
        Dim FeedName As String = mod_Main.GetFeedName(OptFC.FeedID)
        Dim Source As String = mod_Main.GetSource(OptFC.FeedID)
        Dim SourceID As String = mod_Main.GetSourceID(OptFC.FeedID)
        Dim Mill_ID As String = mod_Main.GetMill_ID(OptFC.FeedID)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String
        Dim CMD As OleDbCommand

        SQL = "DELETE FROM OptimizerFeedConstraints WHERE LocationName = ? AND CattleName = ? AND FeedName = ?" & _
              " AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("@Source", If(Source, ""))
        CMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

        ' Selected, Cost, MinVal and MaxVal are inlined after the six placeholders. The parameters
        ' are added again in the same order as for the delete, because each command carries its
        ' own parameter list.
        SQL = "INSERT INTO OptimizerFeedConstraints (LocationName, CattleName, FeedName, Source, SourceID, Mill_ID, Selected, Cost, MinVal, MaxVal) VALUES (" & _
              "?, ?, ?, ?, " & _
              "?, ?, " & _
              OptFC.Selected & ", " & OptFC.Cost.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ", " & OptFC.MinVal.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ", " & OptFC.MaxVal.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ")"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("@Source", If(Source, ""))
        CMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Adds one row without deleting first. Any exception from the insert is caught and discarded,
    ''' so the caller gets no signal whether the row was written. The column list puts CattleName
    ''' before LocationName, and the parameters follow that order.
    ''' </summary>
    Sub FarmDB_Add_Cattle_AA_Supp_Feed(ByVal CattleName As String, ByVal LocationName As String, _
                                       ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String = "INSERT INTO Cattle_AA_Supp_Feeds (CattleName, LocationName, FeedName, Source, SourceID, Mill_ID) VALUES (" & _
                       "?, ?, ?, ?, ?, ?)"
        Dim CMD As New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("@Source", If(Source, ""))
        CMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' This overload takes a combined feed ID. It relies on mod_Main.Get_Feed_ID_Factors to fill
    ''' the four key parts, then passes them to the six-part overload below.
    ''' </summary>
    Sub FarmDB_Delete_Cattle_AA_Supp_Feed(ByVal CattleName As String, ByVal LocationName As String, ByVal FeedID As String)
        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        mod_Main.Get_Feed_ID_Factors(FeedID, FeedName, Source, SourceID, Mill_ID)
        FarmDB_Delete_Cattle_AA_Supp_Feed(CattleName, LocationName, FeedName, Source, SourceID, Mill_ID)
    End Sub

    ''' <summary>
    ''' Deletes the matching row. A database error is rethrown as an ApplicationException whose
    ''' message is the original message prefixed with "Error: ". The original exception is not
    ''' attached, so its type and stack are not passed on.
    ''' </summary>
    Sub FarmDB_Delete_Cattle_AA_Supp_Feed(ByVal CattleName As String, ByVal LocationName As String, ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String = "DELETE FROM Cattle_AA_Supp_Feeds WHERE CattleName = ? AND LocationName = ?" & _
                            " AND FeedName = ? AND Source = ?" & _
                            " AND SourceID = ? AND Mill_ID = ?"
        Dim CMD As New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("@Source", If(Source, ""))
        CMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Removes every supplement feed row for the pair. Errors surface the same way as in the
    ''' single-row delete above.
    ''' </summary>
    Sub FarmDB_Delete_All_Cattle_AA_Supp_Feeds(ByVal CattleName As String, ByVal LocationName As String)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String = "DELETE FROM Cattle_AA_Supp_Feeds WHERE CattleName = ? AND LocationName = ?"
        Dim CMD As New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Records the cattle's location and name in All_In_One_Cattle. Deleting first keeps at most
    ''' one row per pair however often this is called. Only Location and Name are read from
    ''' newCattle.
    ''' </summary>
    Sub FarmDB_Add_All_In_One_Cattle(ByVal newCattle As clsCattle)
        Dim LocationName As String = newCattle.Location
        Dim CattleName As String = newCattle.Name
        Dim SQL As String
        Dim CMD As OleDbCommand

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        SQL = "DELETE FROM All_In_One_Cattle WHERE CattleName = ? AND LocationName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.ExecuteNonQuery()

        SQL = "INSERT INTO All_In_One_Cattle (LocationName, CattleName) VALUES (" & _
              "?, ?)"

        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Looks up the constraint for one feed by the same six-part key the setter writes. Returns
    ''' Nothing when the query throws, which includes a closed Sim_CN since this routine does not
    ''' open it, or when no row matches. Otherwise it reads only the first row. The returned FeedID
    ''' is the argument passed in, not a value read from the table.
    ''' </summary>
    Function FarmDB_Get_Optimizer_Feed_Constraint(ByVal LocationName As String, ByVal CattleName As String, ByVal FeedID As String) As OptimizerFeedConstraint
        Dim OptFC As OptimizerFeedConstraint
        Dim SQL As String
        Dim CMD As OleDbCommand
        Dim RS As OleDbDataReader = Nothing
        Dim Sel As Boolean
        Dim Cost As Single
        Dim MinVal As Single
        Dim MaxVal As Single

        Dim FeedName As String = mod_Main.GetFeedName(FeedID)
        Dim Source As String = mod_Main.GetSource(FeedID)
        Dim SourceID As String = mod_Main.GetSourceID(FeedID)
        Dim Mill_ID As String = mod_Main.GetMill_ID(FeedID)

        OptFC = New OptimizerFeedConstraint

        SQL = "SELECT * FROM OptimizerFeedConstraints WHERE LocationName = ? AND CattleName = ? AND FeedName = ?" & _
              " AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("@Source", If(Source, ""))
        CMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        Try
            RS = CMD.ExecuteReader
        Catch ex As Exception
            Return Nothing
        End Try

        ' The Finally closes the reader on both return paths. It is reached only after
        ' ExecuteReader succeeded, so RS is assigned here.
        Try
        If RS.HasRows Then
            RS.Read()
            ' Column values are converted implicitly to Boolean and Single, so a NULL in any of
            ' these four columns makes the conversion throw; the reader is still closed by the
            ' Finally.
            Sel = RS("Selected")
            Cost = RS("Cost")
            MinVal = RS("MinVal")
            MaxVal = RS("MaxVal")

            OptFC.FeedID = FeedID
            OptFC.Selected = Sel
            OptFC.Cost = Cost
            OptFC.MinVal = MinVal
            OptFC.MaxVal = MaxVal

            Return OptFC

        Else
            Return Nothing
        End If
        Finally
            RS.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes the constraint for one feed by the six-part key. Removing a constraint that does not
    ''' exist affects no rows.
    ''' </summary>
    Sub FarmDB_Remove_Optimizer_Feed_Constraint(ByVal LocationName As String, ByVal CattleName As String, ByVal FeedID As String)
        Dim FeedName As String = mod_Main.GetFeedName(FeedID)
        Dim Source As String = mod_Main.GetSource(FeedID)
        Dim SourceID As String = mod_Main.GetSourceID(FeedID)
        Dim Mill_ID As String = mod_Main.GetMill_ID(FeedID)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String
        Dim CMD As OleDbCommand

        SQL = "DELETE FROM OptimizerFeedConstraints WHERE LocationName = ? AND CattleName = ? AND FeedName = ?" & _
              " AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("@Source", If(Source, ""))
        CMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Keeps one settings row per pair by deleting and then inserting. The text settings OptType,
    ''' SearchType and PenaltyFunction go through placeholders while the numeric ones are inlined,
    ''' so the placeholders are not contiguous.
    ''' </summary>
    Sub FarmDB_Set_Optimizer_Settings(ByVal LocationName As String, ByVal CattleName As String, ByVal OptSettings As OptimizerSettings)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String
        Dim CMD As OleDbCommand

        SQL = "DELETE FROM OptimizerSettings WHERE LocationName = ? AND CattleName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.ExecuteNonQuery()

        CMD.Dispose()

        ' The fifth ? (PenaltyFunction) comes after the inlined NumSolutions value, and the
        ' AddWithValue calls below follow that same sequence: two names, OptType, SearchType,
        ' PenaltyFunction.
        SQL = "INSERT INTO OptimizerSettings (LocationName, CattleName, OptType, SearchType, NumSolutions, PenaltyFunction, PopulationSize, MutationRate, PenaltyFunctionC1, PenaltyFunctionC2, ResultsInDM) VALUES (" & _
              "?, ?, ?, ?, " & _
              OptSettings.NumSolutions.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ", ?, " & _
              OptSettings.PopulationSize.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ", " & OptSettings.MutationRate.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ", " & OptSettings.PenaltyFunctionC1.ToString(Globalization.CultureInfo.InvariantCulture) & _
              ", " & OptSettings.PenaltyFunctionC2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
              OptSettings.ResultsInDM & ")"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.Parameters.AddWithValue("@OptType", If(OptSettings.OptType, ""))
        CMD.Parameters.AddWithValue("@SearchType", If(OptSettings.SearchType, ""))
        CMD.Parameters.AddWithValue("@PenaltyFunction", If(OptSettings.PenaltyFunction, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Saves a recipe by name, replacing any existing Recipes row and all its RecipeFeeds rows
    ''' while keeping the recipe's previous RecipeIndex when one is found. RecipeIndex starts at -1,
    ''' and -999 marks a failed lookup or an unreadable value. For example, an existing row with
    ''' index 3 is reinserted with 3. With no row, or a failed lookup, and five recipes in
    ''' Farm.Recipes, the index becomes 5.
    ''' </summary>
    Sub FarmDB_Add_Recipe(ByVal Recipe As clsRecipe)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        Dim R = Recipe
        Dim SQL As String
        Dim CMD As OleDbCommand
        Dim RS As OleDbDataReader
        Dim RecipeIndex As Integer = -1

        SQL = "SELECT RecipeIndex FROM Recipes WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))

        Try
            RS = CMD.ExecuteReader
        Catch ex As Exception
            RecipeIndex = -999
        End Try

        ' RS is used only when ExecuteReader succeeded. After a failure RS was never assigned, and
        ' the -999 check keeps it from being touched.
        If RecipeIndex <> -999 Then
            If RS.HasRows Then
                RS.Read()
                Try
                    RecipeIndex = RS("RecipeIndex")
                Catch ex As Exception
                    RecipeIndex = -999
                End Try

            Else
                RecipeIndex = -1
            End If
            RS.Close()

        End If

        ' The delete runs whatever the lookup outcome, so the header row is always rewritten with
        ' the index chosen below.
        SQL = "DELETE FROM Recipes WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))
        CMD.ExecuteNonQuery()

        CMD.Dispose()

        SQL = "DELETE FROM RecipeFeeds WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

        ' Any dots in the To_US_Date_Format output become slashes, and the value is wrapped in #
        ' below, which is the delimiter Access SQL uses for date literals.
        Dim DateFormulated As String = To_US_Date_Format(R.DateFormulated)
        Dim DateLastEdited As String = To_US_Date_Format(R.DateLastEdited)

        DateFormulated = DateFormulated.Replace(".", "/")
        DateLastEdited = DateLastEdited.Replace(".", "/")

        ' Any negative value, either -1 or -999, means there is no usable stored index, so the
        ' recipe is placed after the current in-memory recipe count.
        If RecipeIndex < 0 Then RecipeIndex = Farm.Recipes.Count

        SQL = "INSERT INTO Recipes (RecipeName, Formulator, DateFormulated, DateLastEdited, Notes, RecipeIndex) VALUES (?, " & _
              "?, #" & DateFormulated & "#, #" & DateLastEdited & "#, ?, " & RecipeIndex & ")"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))
        CMD.Parameters.AddWithValue("@Formulator", If(R.Formulator, ""))
        CMD.Parameters.AddWithValue("@Notes", If(R.Notes, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

        ' Each feed gets one RecipeFeeds row. FdIndex stores the feed's position i in the recipe,
        ' perDM is looked up by FeedID rather than by position, and MilkStepFeed is always written
        ' as FALSE.
        If R.Feeds.Count > 0 Then
            For i As Integer = 0 To R.Feeds.Count - 1
                Dim FeedID = R.FeedID(i)
                Dim FeedName As String = R.GetFeedName(i)
                Dim Source As String = R.GetSource(i)
                Dim SourceID As String = R.GetSourceID(i)
                Dim Mill_ID As String = R.GetMill_ID(i)
                Dim per_Topdress As Single = R.Get_per_Topdress(i)
                Dim FeedingSheet_Exclude As Boolean = R.Get_FeedingSheet_Exclude(i)

                Dim perDM As Single = R.perDM(FeedID)
                Dim j As Integer = i
                SQL = "INSERT INTO RecipeFeeds (RecipeName, FeedName, Source, SourceID, Mill_ID, perDM, FdIndex, per_Topdress, FeedingSheet_Exclude, MilkStepFeed) VALUES (?, ?, " & _
                      "?, ?, ?, " & perDM.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                      j.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                      per_Topdress.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                      FeedingSheet_Exclude & ", FALSE" & ")"
                CMD = New OleDbCommand(SQL, Sim_CN)
                CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))
                CMD.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
                CMD.Parameters.AddWithValue("@Source", If(Source, ""))
                CMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
                CMD.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))

                CMD.ExecuteNonQuery()
                CMD.Dispose()
            Next
        End If
        R = Nothing

    End Sub

    ''' <summary>
    ''' Runs the same steps as FarmDB_Add_Recipe: look up the old index, delete the recipe and its
    ''' feed rows by name, then reinsert the header and each feed. Saving under an existing name
    ''' therefore replaces that recipe completely while keeping its stored RecipeIndex.
    ''' </summary>
    Sub FarmDB_Add_Replace_Recipe(ByVal Recipe As clsRecipe)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        Dim R = Recipe
        Dim SQL As String
        Dim CMD As OleDbCommand
        Dim RS As OleDbDataReader
        Dim RecipeIndex As Integer = -1

        SQL = "SELECT RecipeIndex FROM Recipes WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))

        Try
            RS = CMD.ExecuteReader
        Catch ex As Exception
            RecipeIndex = -999
        End Try

        If RecipeIndex <> -999 Then
            If RS.HasRows Then
                RS.Read()
                Try
                    RecipeIndex = RS("RecipeIndex")
                Catch ex As Exception
                    RecipeIndex = -999
                End Try

            Else
                RecipeIndex = -1
            End If
            RS.Close()

        End If

        SQL = "DELETE FROM Recipes WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))
        CMD.ExecuteNonQuery()

        CMD.Dispose()

        SQL = "DELETE FROM RecipeFeeds WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

        Dim DateFormulated As String = To_US_Date_Format(R.DateFormulated)
        Dim DateLastEdited As String = To_US_Date_Format(R.DateLastEdited)

        DateFormulated = DateFormulated.Replace(".", "/")
        DateLastEdited = DateLastEdited.Replace(".", "/")

        If RecipeIndex < 0 Then RecipeIndex = Farm.Recipes.Count

        SQL = "INSERT INTO Recipes (RecipeName, Formulator, DateFormulated, DateLastEdited, Notes, RecipeIndex) VALUES (?, " & _
              "?, #" & DateFormulated & "#, #" & DateLastEdited & "#, ?, " & RecipeIndex & ")"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))
        CMD.Parameters.AddWithValue("@Formulator", If(R.Formulator, ""))
        CMD.Parameters.AddWithValue("@Notes", If(R.Notes, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

        If R.Feeds.Count > 0 Then
            For i As Integer = 0 To R.Feeds.Count - 1
                Dim FeedID = R.FeedID(i)
                Dim FeedName As String = R.GetFeedName(i)
                Dim Source As String = R.GetSource(i)
                Dim SourceID As String = R.GetSourceID(i)
                Dim Mill_ID As String = R.GetMill_ID(i)
                Dim per_Topdress As Single = R.Get_per_Topdress(i)
                Dim FeedingSheet_Exclude As Boolean = R.Get_FeedingSheet_Exclude(i)

                Dim perDM As Single = R.perDM(FeedID)
                Dim j As Integer = i
                SQL = "INSERT INTO RecipeFeeds (RecipeName, FeedName, Source, SourceID, Mill_ID, perDM, FdIndex, per_Topdress, FeedingSheet_Exclude, MilkStepFeed) VALUES (?, ?, " & _
                      "?, ?, ?, " & perDM.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                      j.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                      per_Topdress.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                      FeedingSheet_Exclude & ", FALSE" & ")"
                CMD = New OleDbCommand(SQL, Sim_CN)
                CMD.Parameters.AddWithValue("@RecipeName", If(R.Name, ""))
                CMD.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
                CMD.Parameters.AddWithValue("@Source", If(Source, ""))
                CMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
                CMD.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))

                CMD.ExecuteNonQuery()
                CMD.Dispose()
            Next
        End If
        R = Nothing

    End Sub

    ''' <summary>
    ''' Saves a clsRecipe constructed from newRecipe and newRecipeName through
    ''' FarmDB_Add_Replace_Recipe, so the copy follows that routine's replace-by-name path and index
    ''' handling.
    ''' </summary>
    Sub FarmDB_Copy_Recipe(ByVal newRecipe As clsRecipe, ByVal newRecipeName As String)

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        FarmDB_Add_Replace_Recipe(New clsRecipe(newRecipe, newRecipeName))

    End Sub

    ''' <summary>
    ''' Renames in place across Recipes, RecipeFeeds and Cattle_Inputs, so the RecipeIndex and feed
    ''' rows survive and cattle inputs keep referring to the recipe. The new name is bound first
    ''' because SET comes before WHERE in each statement. If NewName is already in use, rows of both
    ''' recipes end up sharing that name.
    ''' </summary>
    Sub FarmDB_Rename_Recipe(ByVal CurName As String, ByVal NewName As String)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String = "UPDATE Recipes SET RecipeName = ? WHERE RecipeName = ?"
        Dim CMD As New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@NewName", If(NewName, ""))
        CMD.Parameters.AddWithValue("@CurName", If(CurName, ""))
        CMD.ExecuteNonQuery()

        CMD.Dispose()

        SQL = "UPDATE RecipeFeeds SET RecipeName = ? WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@NewName", If(NewName, ""))
        CMD.Parameters.AddWithValue("@CurName", If(CurName, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

        SQL = "UPDATE Cattle_Inputs SET RecipeName = ? WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@NewName", If(NewName, ""))
        CMD.Parameters.AddWithValue("@CurName", If(CurName, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

    End Sub

    ''' <summary>
    ''' Deletes the recipe header and its feed rows, then sets the RecipeName of any Cattle_Inputs
    ''' row that used the recipe to an empty string rather than deleting those rows.
    ''' </summary>
    Sub FarmDB_Delete_Recipe(ByVal RecipeName As String)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim SQL As String = "DELETE FROM Recipes WHERE RecipeName = ?"
        Dim CMD As New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        CMD.ExecuteNonQuery()

        CMD.Dispose()

        SQL = "DELETE FROM RecipeFeeds WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

        SQL = "UPDATE Cattle_Inputs SET RecipeName = '' WHERE RecipeName = ?"
        CMD = New OleDbCommand(SQL, Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        CMD.ExecuteNonQuery()
        CMD.Dispose()

    End Sub

End Module

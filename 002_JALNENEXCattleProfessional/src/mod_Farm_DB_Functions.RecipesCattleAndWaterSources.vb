Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Globalization
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' The tables that hold one row (or a set of rows) per cattle group, keyed by LocationName and
    ''' CattleName.
    ''' </summary>
    Private ReadOnly Cattle_Tables() As String = {"Cattle_Inputs", "RecipeOutputs", "OptimizerFeedConstraints", "OptimizerSettings", "Cattle_AA_Supp_Feeds", "All_In_One_Cattle"}

    ''' <summary>
    ''' Every FarmDB method here starts with this call, so they can run in any order on the shared
    ''' Sim_CN connection. The connection is opened only when its state is Closed, and nothing in
    ''' these methods closes it again.
    ''' </summary>
    Private Sub Open_Sim_CN()
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
    End Sub

    ''' <summary>
    ''' OLE DB binds parameters by position and ignores their names, so the order of the Add calls
    ''' must match the order of the ? marks. The SQL therefore has to end with the four ? marks of
    ''' the feed key. For example, FarmDB_Change_Recipe_Feed_Indices passes (rank, RecipeName),
    ''' which fills "FdIndex = ?" and "RecipeName = ?" before the four key parts.
    ''' </summary>
    Private Function Feed_Key_Command(ByVal SQL As String, ByVal FeedID As String, ByVal ParamArray Leading() As Object) As OleDbCommand
        ' The leading values come first, then the four parts of the feed key, in the order of the
        ' ? marks.
        Dim CMD As New OleDbCommand(SQL, Sim_CN)
        ' A leading value of Nothing is sent as "" rather than as a null.
        For Each V As Object In Leading
            CMD.Parameters.AddWithValue("?", If(V, ""))
        Next
        ' The four key parts are taken from FeedID by GetFeedName, GetSource, GetSourceID and
        ' GetMill_ID, and each is sent as "" when it is Nothing.
        CMD.Parameters.AddWithValue("@FeedName", If(GetFeedName(FeedID), ""))
        CMD.Parameters.AddWithValue("@Source", If(GetSource(FeedID), ""))
        CMD.Parameters.AddWithValue("@SourceID", If(GetSourceID(FeedID), ""))
        CMD.Parameters.AddWithValue("@Mill_ID", If(GetMill_ID(FeedID), ""))
        Return CMD
    End Function

#Region "Composites"

    ''' <summary>
    ''' Rewrites the ingredient rows of a mix: every CompositeFeeds and CompositeFeedData row of the
    ''' mix is removed, then each single feed is written with its data through
    ''' FarmDB_Add_CompositeSingletonFeed, and each mix used as an ingredient gets a link row (its
    ''' own rows stay under its own name as a farm feed).
    ''' </summary>
    Public Sub FarmDB_Add_CompositeFeed(ByVal Comp As clsComposite)
        ' The steps run one statement at a time with no enclosing transaction. An exception
        ' partway through leaves the earlier deletes and inserts in place.
        Open_Sim_CN()
        ' A mix is keyed by four columns, and the same four ? marks serve all five tables. The
        ' parameters are added in that order on each pass.
        Dim KeyWhere As String = " WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        ' Deleting first turns the method into a full replacement. An ingredient dropped from the
        ' mix loses its rows, and a kept one is not written twice.
        For Each T As String In {"CompositeFeeds", "CompositeFeedData1", "CompositeFeedData2", "CompositeFeedData3", "CompositeFeedData4"}
            Dim DelCmd As New OleDbCommand("DELETE FROM " & T & KeyWhere, Sim_CN)
            DelCmd.Parameters.AddWithValue("@CompositeName", If(Comp.Name, ""))
            DelCmd.Parameters.AddWithValue("@Source", If(Comp.Source, ""))
            DelCmd.Parameters.AddWithValue("@SourceID", If(Comp.SourceID, ""))
            DelCmd.Parameters.AddWithValue("@Mill_ID", If(Comp.Mill_ID, ""))
            DelCmd.ExecuteNonQuery()
            DelCmd.Dispose()
        Next

        ' The loop position i is written as FdIndex, so the ingredient order is kept when the rows
        ' are read back sorted.
        For i As Integer = 0 To Comp.Feeds.Count - 1
            ' Comp.Feeds holds both single feeds and mixes. Any item that is not a clsFeed is cast
            ' to clsComposite, so any other type would throw at the CType.
            If TypeOf Comp.Feeds(i) Is clsFeed Then
                FarmDB_Add_CompositeSingletonFeed(Comp, CType(Comp.Feeds(i), clsFeed))
            Else
                Dim C As clsComposite = CType(Comp.Feeds(i), clsComposite)
                ' The parent's selection flag and min/max limits for this nested mix are looked up
                ' in Comp.OptFCs by the nested mix's ID. They end up in the Selected, MinVal and
                ' MaxVal columns.
                Dim OptFC As MixFeedConstraint = Comp.OptFCs(C.ID)
                ' The statement has 43 columns and 43 ? marks. The values below are added in
                ' exactly the column order: 4 parent key parts, 4 ingredient key parts, DMper,
                ' FdIndex and IsComposite, 9 descriptive values, 20 amounts and 3 constraint
                ' values.
                Dim SQL As String = "INSERT INTO CompositeFeeds (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, " & _
                    "DMper, FdIndex, IsComposite, WorkingPrice, IndependentWorkingPrice, Display_Formula, Unlockable, LastUpdateDate, LastEditedBy, " & _
                    "Price_LastUpdateDate, PWD, Notes, MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, " & _
                    "DP_DefaultAmt, LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, " & _
                    "GF_Opt_Max, DP_Opt_Min, DP_Opt_Max, Selected, MinVal, MaxVal) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " & _
                    "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                Dim CMD As New OleDbCommand(SQL, Sim_CN)
                With CMD.Parameters
                    .AddWithValue("?", If(Comp.Name, "")) : .AddWithValue("?", If(Comp.Source, ""))
                    .AddWithValue("?", If(Comp.SourceID, "")) : .AddWithValue("?", If(Comp.Mill_ID, ""))
                    .AddWithValue("?", If(C.Name, "")) : .AddWithValue("?", If(C.Source, ""))
                    .AddWithValue("?", If(C.SourceID, "")) : .AddWithValue("?", If(C.Mill_ID, ""))
                    ' Comp.DMper(i) is the share of the ingredient at position i. IsComposite is
                    ' written as True, which marks the row as a link to another mix rather than a
                    ' single feed.
                    .AddWithValue("?", Comp.DMper(i)) : .AddWithValue("?", i) : .AddWithValue("?", True)
                    .AddWithValue("?", C.WorkingPrice) : .AddWithValue("?", C.IndependentWorkingPrice)
                    .AddWithValue("?", C.Display_Formula) : .AddWithValue("?", C.Unlockable)
                    .AddWithValue("?", C.LastUpdateDate) : .AddWithValue("?", If(C.LastEditedBy, ""))
                    ' The mix's Password value is stored in the PWD column.
                    .AddWithValue("?", C.Price_LastUpdateDate) : .AddWithValue("?", If(C.Password, ""))
                    .AddWithValue("?", If(C.Notes, ""))
                    ' These 20 values, converted to Single by the loop variable, must stay in the
                    ' same order as MinCompAmt through DP_Opt_Max in the column list.
                    For Each V As Single In {C.MinCompAmt, C.MaxCompAmt, C.LDC_DefaultAmt, C.LBC_DefaultAmt, C.DC_DefaultAmt, C.RH_DefaultAmt, _
                                             C.GF_DefaultAmt, C.DP_DefaultAmt, C.LDC_Opt_Min, C.LDC_Opt_Max, C.LBC_Opt_Min, C.LBC_Opt_Max, _
                                             C.DC_Opt_Min, C.DC_Opt_Max, C.RH_Opt_Min, C.RH_Opt_Max, C.GF_Opt_Min, C.GF_Opt_Max, C.DP_Opt_Min, C.DP_Opt_Max}
                        .AddWithValue("?", V)
                    Next
                    .AddWithValue("?", OptFC.Selected) : .AddWithValue("?", OptFC.MinVal) : .AddWithValue("?", OptFC.MaxVal)
                End With
                ' Each nested mix gets its own command. Its own ingredient rows are not written
                ' here.
                CMD.ExecuteNonQuery()
                CMD.Dispose()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The IDs of the mixes that hold the feed as an ingredient.
    ''' </summary>
    Public Function FarmDB_Get_CompIDs_That_Contain(ByVal FeedID As String, ByVal CN As OleDbConnection) As List(Of String)
        ' Unlike the other methods, this one runs on the connection the caller passes in. That
        ' connection is opened if it is closed.
        If CN.State = ConnectionState.Closed Then CN.Open()
        Dim IDs As New List(Of String)
        ' The feed is matched against the ingredient-side columns (FeedName, FeedSource,
        ' FeedSourceID, FeedMill_ID), and the parent mix's key is returned. DISTINCT reports a mix
        ' once even if it lists the feed more than once.
        Dim CMD As OleDbCommand = Feed_Key_Command("SELECT DISTINCT CompositeName, Source, SourceID, Mill_ID FROM CompositeFeeds " & _
                                                   "WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?", FeedID)
        ' Feed_Key_Command builds the command on Sim_CN, so it is moved here to the given
        ' connection before it runs.
        CMD.Connection = CN
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        While RDR.Read
            ' GetFeedID joins the four key parts back into an ID of the same form as FeedID.
            IDs.Add(GetFeedID(RDR("CompositeName"), RDR("Source"), RDR("SourceID"), RDR("Mill_ID")))
        End While
        RDR.Close()
        Return IDs
    End Function

    ''' <summary>
    ''' The three ByRef arguments act as both defaults and results. The caller's values survive
    ''' unless a saved row supplies a non-null value.
    ''' </summary>
    Public Sub FarmDB_Get_Mixes_Screen_Values(ByVal Mix_ID As String, ByRef BatchSize As Integer, ByRef BatchSize_DM_Basis As Boolean, ByRef Float_Ingredient_ID As String)
        Open_Sim_CN()
        Dim CMD As New OleDbCommand("SELECT Batch_Size, Batch_Size_DM_Basis, Float_Ingredient_ID FROM Mixes_Screen_Values WHERE Mix_ID = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@Mix_ID", If(Mix_ID, ""))
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        ' A mix with no saved row keeps the values the caller passed in.
        If RDR.Read Then
            ' Each column is checked for DBNull on its own, so one null column keeps the caller's
            ' value while the other columns are still applied.
            If Not IsDBNull(RDR("Batch_Size")) Then BatchSize = CInt(RDR("Batch_Size"))
            If Not IsDBNull(RDR("Batch_Size_DM_Basis")) Then BatchSize_DM_Basis = CBool(RDR("Batch_Size_DM_Basis"))
            If Not IsDBNull(RDR("Float_Ingredient_ID")) Then Float_Ingredient_ID = CStr(RDR("Float_Ingredient_ID"))
        End If
        RDR.Close()
    End Sub

    Public Sub FarmDB_Set_Mixes_Screen_Values(ByVal Mix_ID As String, ByVal BatchSize As Integer, ByVal BatchSize_DM_Basis As Boolean, ByVal Float_Ingredient_ID As String)
        Open_Sim_CN()
        ' The delete followed by an insert leaves exactly one row for the Mix_ID, even if several
        ' rows existed before.
        Dim CMD As New OleDbCommand("DELETE FROM Mixes_Screen_Values WHERE Mix_ID = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@Mix_ID", If(Mix_ID, ""))
        CMD.ExecuteNonQuery()
        CMD = New OleDbCommand("INSERT INTO Mixes_Screen_Values (Mix_ID, Batch_Size, Batch_Size_DM_Basis, Float_Ingredient_ID) VALUES (?, ?, ?, ?)", Sim_CN)
        CMD.Parameters.AddWithValue("@Mix_ID", If(Mix_ID, ""))
        ' BatchSize is written as a Single, and FarmDB_Get_Mixes_Screen_Values reads it back
        ' through CInt.
        CMD.Parameters.AddWithValue("@Batch_Size", CSng(BatchSize))
        CMD.Parameters.AddWithValue("@Batch_Size_DM_Basis", BatchSize_DM_Basis)
        ' A Nothing float ingredient is stored as "". A later read then returns "" rather than
        ' keeping the caller's default.
        CMD.Parameters.AddWithValue("@Float_Ingredient_ID", If(Float_Ingredient_ID, ""))
        CMD.ExecuteNonQuery()
    End Sub

#End Region

#Region "Farm Feeds"

    ''' <summary>
    ''' Renumbers FdIndex of the farm feeds 0, 1, 2, ... keeping their current order.
    ''' </summary>
    Public Sub FarmDB_CleanUp_FarmFeed_Indexes()
        ' The feeds are read in FdIndex order, and rank i is paired with the i-th feed. For
        ' example, stored indexes 3, 7 and 12 become 0, 1 and 2. Feeds with equal FdIndex come
        ' back in whatever order the database returns them.
        Open_Sim_CN()
        Dim IDs As New List(Of String)
        Dim CMD As New OleDbCommand("SELECT FeedName, Source, SourceID, Mill_ID FROM FarmFeeds ORDER BY FdIndex", Sim_CN)
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        While RDR.Read
            IDs.Add(GetFeedID(RDR("FeedName"), RDR("Source"), RDR("SourceID"), RDR("Mill_ID")))
        End While
        ' The reader is closed before FarmDB_Change_Feed_Indices runs its updates on the same
        ' connection.
        RDR.Close()
        Dim Ranks As New List(Of Integer)
        For i As Integer = 0 To IDs.Count - 1
            Ranks.Add(i)
        Next
        ' FarmDB_Change_Feed_Indices receives the IDs and ranks as two lists of equal length,
        ' paired by position.
        FarmDB_Change_Feed_Indices(IDs, Ranks)
    End Sub

    ''' <summary>
    ''' Sets the cost of the feed in every group's optimizer feed constraints.
    ''' </summary>
    Public Sub FarmDB_Update_All_OptimizerFeedConstraint_Costs(ByVal FeedID As String, ByVal newWorkingPrice As Single)
        Open_Sim_CN()
        ' newWorkingPrice is the leading value, so it fills "Cost = ?" before the four key parts.
        ' There is no location or cattle filter, so the row for this feed is updated in every
        ' group.
        Dim CMD As OleDbCommand = Feed_Key_Command("UPDATE OptimizerFeedConstraints SET Cost = ? WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?", FeedID, newWorkingPrice)
        CMD.ExecuteNonQuery()
        CMD.Dispose()
    End Sub

#End Region

#Region "Recipes"

    ''' <summary>
    ''' Loads a recipe with its feeds (each feed or mix loaded from the farm), amounts, top-dress
    ''' and feeding sheet settings, and milk step feeds. Feeds no longer on the farm are left out.
    ''' </summary>
    Public Function FarmDB_Get_Recipe(ByVal RecipeName As String) As clsRecipe
        ' When no Recipes row exists, the result is a recipe holding only its name, plus any feeds
        ' found in RecipeFeeds.
        Open_Sim_CN()
        Dim R As New clsRecipe(RecipeName)
        Dim CMD As New OleDbCommand("SELECT * FROM Recipes WHERE RecipeName = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        If RDR.Read Then
            If Not IsDBNull(RDR("Formulator")) Then R.Formulator = RDR("Formulator")
            If Not IsDBNull(RDR("DateFormulated")) Then R.DateFormulated = CStr(RDR("DateFormulated"))
            If Not IsDBNull(RDR("DateLastEdited")) Then R.DateLastEdited = CStr(RDR("DateLastEdited"))
            If Not IsDBNull(RDR("Notes")) Then R.Notes = RDR("Notes")
        End If
        RDR.Close()

        Dim MilkFeedIDs As New List(Of String)
        ' Feeds are added in FdIndex order, so the recipe's feed order follows the stored indexes.
        CMD = New OleDbCommand("SELECT * FROM RecipeFeeds WHERE RecipeName = ? ORDER BY FdIndex", Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        RDR = CMD.ExecuteReader
        While RDR.Read
            Dim ID As String = GetFeedID(RDR("FeedName"), RDR("Source"), RDR("SourceID"), RDR("Mill_ID"))
            ' A stored feed whose ID the farm no longer holds is skipped. Its MilkStepFeed flag is
            ' skipped with it.
            If Farm.Contains_Feed(ID) Then
                ' A null per_Topdress is read as 0, and a null FeedingSheet_Exclude as False.
                Dim perTopdress As Single = 0
                Dim Exclude As Boolean = False
                If Not IsDBNull(RDR("per_Topdress")) Then perTopdress = RDR("per_Topdress")
                If Not IsDBNull(RDR("FeedingSheet_Exclude")) Then Exclude = RDR("FeedingSheet_Exclude")
                ' Each feed or mix is reloaded through FarmDB_Get_Feed from the farm's entry for
                ' the ID, not built from the RecipeFeeds row. Only perDM, the top-dress share and
                ' the exclude flag come from this row.
                R.Add_Feed(FarmDB_Get_Feed(Farm(ID)), CSng(RDR("perDM")), perTopdress, Exclude)
                If Not IsDBNull(RDR("MilkStepFeed")) AndAlso CBool(RDR("MilkStepFeed")) Then MilkFeedIDs.Add(ID)
            End If
        End While
        RDR.Close()
        ' The milk step list is set even when it is empty, so it is never left as Nothing.
        R.Milk_Feed_IDs = MilkFeedIDs
        Return R
    End Function

    ''' <summary>
    ''' Saves the whole recipe in place of the stored one, keeping its milk step feeds.
    ''' </summary>
    Public Sub FarmDB_Update_Recipe(ByVal Recipe As clsRecipe)
        ' FarmDB_Add_Replace_Recipe writes the recipe first, so the flags below land on the rows
        ' just stored. Feeds that are not listed are not touched by this loop.
        FarmDB_Add_Replace_Recipe(Recipe)
        If Not IsNothing(Recipe.Milk_Feed_IDs) Then
            For Each ID As String In Recipe.Milk_Feed_IDs
                ' The leading values True and Recipe.Name fill "MilkStepFeed = ?" and "RecipeName
                ' = ?", followed by the four key parts from ID.
                Dim CMD As OleDbCommand = Feed_Key_Command("UPDATE RecipeFeeds SET MilkStepFeed = ? WHERE RecipeName = ? AND FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?", ID, True, Recipe.Name)
                CMD.ExecuteNonQuery()
            Next
        End If
    End Sub

    Public Sub FarmDB_Update_Recipe_Notes(ByVal RecipeName As String, ByVal Notes As String)
        Open_Sim_CN()
        Dim CMD As New OleDbCommand("UPDATE Recipes SET Notes = ? WHERE RecipeName = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@Notes", If(Notes, ""))
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        CMD.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Stores the recipes' order: each recipe gets its position in the list as RecipeIndex.
    ''' </summary>
    Public Sub FarmDB_Reorder_Recipes(ByVal RecipeNames As List(Of String))
        ' The list position becomes RecipeIndex. Recipes left out of the list keep their old
        ' index, and a name listed twice ends up with its later position.
        Open_Sim_CN()
        For i As Integer = 0 To RecipeNames.Count - 1
            Dim CMD As New OleDbCommand("UPDATE Recipes SET RecipeIndex = ? WHERE RecipeName = ?", Sim_CN)
            CMD.Parameters.AddWithValue("@RecipeIndex", i)
            CMD.Parameters.AddWithValue("@RecipeName", If(RecipeNames(i), ""))
            CMD.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Gives each listed feed of the recipe the rank at the same position as its FdIndex.
    ''' </summary>
    Public Sub FarmDB_Change_Recipe_Feed_Indices(ByVal RecipeName As String, ByVal FeedIDs As List(Of String), ByVal Ranks As List(Of Integer))
        ' When the two lists differ in length, the method writes nothing at all instead of pairing
        ' a partial list.
        If FeedIDs.Count <> Ranks.Count Then Exit Sub
        Open_Sim_CN()
        For i As Integer = 0 To FeedIDs.Count - 1
            ' The leading values Ranks(i) and RecipeName fill "FdIndex = ?" and "RecipeName = ?"
            ' ahead of the feed key.
            Dim CMD As OleDbCommand = Feed_Key_Command("UPDATE RecipeFeeds SET FdIndex = ? WHERE RecipeName = ? AND FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?", FeedIDs(i), Ranks(i), RecipeName)
            CMD.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' The recipe's feeds in feeding sheet order (FeedingSheet_Order, then FdIndex).
    ''' </summary>
    Public Sub FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(ByVal RecipeName As String, ByRef FeedIDs As List(Of String))
        ' The ByRef list is replaced by a new one rather than filled in place. FdIndex breaks ties
        ' where FeedingSheet_Order values are equal.
        Open_Sim_CN()
        FeedIDs = New List(Of String)
        Dim CMD As New OleDbCommand("SELECT FeedName, Source, SourceID, Mill_ID FROM RecipeFeeds WHERE RecipeName = ? ORDER BY FeedingSheet_Order, FdIndex", Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        While RDR.Read
            FeedIDs.Add(GetFeedID(RDR("FeedName"), RDR("Source"), RDR("SourceID"), RDR("Mill_ID")))
        End While
        RDR.Close()
    End Sub

    Public Sub FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(ByVal RecipeName As String, ByVal FeedIDs As List(Of String))
        Open_Sim_CN()
        For i As Integer = 0 To FeedIDs.Count - 1
            ' The list position becomes FeedingSheet_Order, so the list [A, B, C] stores 0, 1 and
            ' 2. Recipe feeds that are not listed keep their old value.
            Dim CMD As OleDbCommand = Feed_Key_Command("UPDATE RecipeFeeds SET FeedingSheet_Order = ? WHERE RecipeName = ? AND FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?", FeedIDs(i), i, RecipeName)
            CMD.ExecuteNonQuery()
        Next
    End Sub

    Public Sub FarmDB_Set_RecipeFeed_FeedingSheet_Params(ByVal RecipeName As String, ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
                                                         ByVal per_Topdress As Single, ByVal FeedingSheet_Exclude As Boolean)
        Open_Sim_CN()
        ' The four parts are joined into an ID only so that Feed_Key_Command can split them back
        ' into the key parameters. The leading values fill per_Topdress, FeedingSheet_Exclude and
        ' RecipeName, in that order.
        Dim CMD As OleDbCommand = Feed_Key_Command("UPDATE RecipeFeeds SET per_Topdress = ?, FeedingSheet_Exclude = ? WHERE RecipeName = ? AND FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?", _
                                                   GetFeedID(FeedName, Source, SourceID, Mill_ID), per_Topdress, FeedingSheet_Exclude, RecipeName)
        CMD.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The recipes that hold the feed (directly, as a recipe feed).
    ''' </summary>
    Public Function FarmDB_Get_Recipes_with_FeedID(ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String) As List(Of String)
        Open_Sim_CN()
        Dim Names As New List(Of String)
        ' DISTINCT returns each recipe once, even if it lists the feed more than once.
        Dim CMD As OleDbCommand = Feed_Key_Command("SELECT DISTINCT RecipeName FROM RecipeFeeds WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?", GetFeedID(FeedName, Source, SourceID, Mill_ID))
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        While RDR.Read
            Names.Add(RDR("RecipeName"))
        End While
        RDR.Close()
        Return Names
    End Function

    ''' <summary>
    ''' The names of the recipes fed to at least one group.
    ''' </summary>
    Public Function FarmDB_Get_Fed_Recipe_Names() As List(Of String)
        Open_Sim_CN()
        Dim Names As New List(Of String)
        ' The recipe names are taken from the groups' RecipeName column. DISTINCT lists a recipe
        ' fed to several groups only once.
        Dim RDR As OleDbDataReader = New OleDbCommand("SELECT DISTINCT RecipeName FROM Cattle_Inputs", Sim_CN).ExecuteReader
        While RDR.Read
            ' Null names and names made only of spaces are skipped. Trim is used just for this
            ' test, and the name itself is added unchanged.
            If Not IsDBNull(RDR("RecipeName")) AndAlso Trim(RDR("RecipeName")) <> "" Then Names.Add(RDR("RecipeName"))
        End While
        RDR.Close()
        Return Names
    End Function

    ''' <summary>
    ''' This overload reads the fed recipe names on every call. The two-argument overload lets a
    ''' caller read them once and reuse them for many feeds.
    ''' </summary>
    Public Function FarmDB_Get_Fed_Recipes_with_FeedID(ByVal FeedID As String) As List(Of String)
        Return FarmDB_Get_Fed_Recipes_with_FeedID(FarmDB_Get_Fed_Recipe_Names(), FeedID)
    End Function

    ''' <summary>
    ''' Those of the given fed recipes that hold the feed.
    ''' </summary>
    Public Function FarmDB_Get_Fed_Recipes_with_FeedID(ByVal Fed_Recipe_Names As List(Of String), ByVal FeedID As String) As List(Of String)
        Dim Names As New List(Of String)
        ' The ID is split into its four parts for FarmDB_Get_Recipes_with_FeedID, which joins them
        ' back together. List.Contains compares names exactly, including case.
        For Each R As String In FarmDB_Get_Recipes_with_FeedID(GetFeedName(FeedID), GetSource(FeedID), GetSourceID(FeedID), GetMill_ID(FeedID))
            If Fed_Recipe_Names.Contains(R) Then Names.Add(R)
        Next
        Return Names
    End Function

    Public Function FarmDB_Feed_Is_Fed(ByVal FeedID As String) As Boolean
        ' A feed counts as fed only when a recipe assigned to some group lists it directly. A feed
        ' reached only through a mix in that recipe is not found here.
        Return FarmDB_Get_Fed_Recipes_with_FeedID(FeedID).Count > 0
    End Function

#End Region

#Region "Cattle"

    ''' <summary>
    ''' True when the group is assigned a recipe that exists on the farm.
    ''' </summary>
    Public Function FarmDB_Cattle_Has_Recipe(ByVal LocationName As String, ByVal CattleName As String) As Boolean
        Open_Sim_CN()
        Dim CMD As New OleDbCommand("SELECT RecipeName FROM Cattle_Inputs WHERE LocationName = ? AND CattleName = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        ' ExecuteScalar returns Nothing when no row matches and DBNull when the column is null.
        ' Both cases, and a blank name, give False.
        Dim Result As Object = CMD.ExecuteScalar
        If IsNothing(Result) OrElse IsDBNull(Result) OrElse Trim(CStr(Result)) = "" Then Return False
        ' A name stored on the group but absent from Farm.Recipes also gives False.
        Return Farm.Recipes.Contains(CStr(Result))
    End Function

    ''' <summary>
    ''' Saves the farm's in-memory group as it now stands: every Cattle_Inputs column that has a
    ''' field of the same name on Cattle_Group (Name, Location and Recipe for the three key
    ''' columns) is written.
    ''' </summary>
    Public Sub FarmDB_Edit_Cattle(ByVal LocationName As String, ByVal CattleName As String)
        Open_Sim_CN()
        ' The values come from the group object the farm holds in memory. If the location has no
        ' group of that name, nothing is written.
        Dim G As Cattle_Group = Farm.Locations(LocationName).Get_Group(CattleName)
        If IsNothing(G) Then Exit Sub
        Dim Columns As New List(Of String)
        ' Table_Columns yields one array per column, and its first element is used as the column
        ' name.
        For Each C As String() In Table_Columns(Sim_CN, "Cattle_Inputs")
            Columns.Add(C(0))
        Next

        Dim Sets As New List(Of String)
        Dim Values As New List(Of Object)
        For Each Col As String In Columns
            Dim FieldName As String = Col
            ' The three key columns are matched to the fields Name, Location and Recipe. The row
            ' is still found by the method's parameters, so a group whose Name or Location differs
            ' from them moves its row under the new key. CattleIndex is never written, so the
            ' group keeps its place in the order.
            Select Case Col
                Case "CattleName" : FieldName = "Name"
                Case "LocationName" : FieldName = "Location"
                Case "RecipeName" : FieldName = "Recipe"
                Case "CattleIndex" : Continue For
            End Select
            ' GetField finds only a public field, matched by exact case. A column with no such
            ' field, or one backed by a property, is left as it stands.
            Dim F As Reflection.FieldInfo = GetType(Cattle_Group).GetField(FieldName)
            If IsNothing(F) Then Continue For
            Dim V As Object = F.GetValue(G)
            ' A null reference, such as an unset string field, is written as "" rather than as a
            ' null.
            If V Is Nothing Then V = ""
            ' Only the listed simple types are written, and other field types are skipped. For
            ' example, a Single field named like its column adds "Column = ?" and its value.
            If TypeOf V Is String OrElse TypeOf V Is Single OrElse TypeOf V Is Integer OrElse TypeOf V Is Boolean OrElse TypeOf V Is Date OrElse TypeOf V Is Double Then
                Sets.Add(Col & " = ?")
                Values.Add(V)
            End If
        Next
        If Sets.Count = 0 Then Exit Sub
        ' Values holds one entry per SET clause in the same order, and the two key values follow.
        ' This keeps the positional binding lined up with the ? marks.
        Dim CMD As New OleDbCommand("UPDATE Cattle_Inputs SET " & String.Join(", ", Sets) & " WHERE LocationName = ? AND CattleName = ?", Sim_CN)
        For Each V As Object In Values
            CMD.Parameters.AddWithValue("?", V)
        Next
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.ExecuteNonQuery()
    End Sub

    Public Sub FarmDB_Delete_Cattle(ByVal LocationName As String, ByVal CattleName As String)
        Open_Sim_CN()
        ' Each of the six cattle tables is cleared for the group. A table with no matching row is
        ' simply left unchanged.
        For Each T As String In Cattle_Tables
            Dim CMD As New OleDbCommand("DELETE FROM " & T & " WHERE LocationName = ? AND CattleName = ?", Sim_CN)
            CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
            CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
            CMD.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Moves and/or renames a group in every cattle table.
    ''' </summary>
    Public Sub FarmDB_Rename_Location_Cattle_Name(ByVal curLocationName As String, ByVal newLocationName As String, ByVal curCattleName As String, ByVal newCattleName As String)
        Open_Sim_CN()
        ' The key is changed in all six tables so that the group's rows in each still share one
        ' key. Passing the current name as the new one changes only the location, and the reverse
        ' changes only the name.
        For Each T As String In Cattle_Tables
            Dim CMD As New OleDbCommand("UPDATE " & T & " SET LocationName = ?, CattleName = ? WHERE LocationName = ? AND CattleName = ?", Sim_CN)
            CMD.Parameters.AddWithValue("@newLocationName", If(newLocationName, ""))
            CMD.Parameters.AddWithValue("@newCattleName", If(newCattleName, ""))
            CMD.Parameters.AddWithValue("@LocationName", If(curLocationName, ""))
            CMD.Parameters.AddWithValue("@CattleName", If(curCattleName, ""))
            CMD.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' The highest CattleIndex stored, or -1 with no groups.
    ''' </summary>
    Public Function FarmDB_Get_Highest_Cattle_Index() As Integer
        Open_Sim_CN()
        ' MAX over an empty table gives a null. The method then returns -1, so "highest + 1"
        ' starts the numbering at 0.
        Dim Result As Object = New OleDbCommand("SELECT MAX(CattleIndex) FROM Cattle_Inputs", Sim_CN).ExecuteScalar
        If IsNothing(Result) OrElse IsDBNull(Result) Then Return -1
        Return CInt(Result)
    End Function

    ''' <summary>
    ''' The groups of one location, in their stored order.
    ''' </summary>
    Public Function FarmDB_Get_Groups(ByVal LocationName As String) As List(Of Cattle_Group)
        Open_Sim_CN()
        ' The names are collected and the reader is closed before any group is loaded.
        ' FarmDB_Get_Cattle_Inputs therefore never runs while this reader is open on the shared
        ' connection.
        Dim Names As New List(Of String)
        Dim CMD As New OleDbCommand("SELECT CattleName FROM Cattle_Inputs WHERE LocationName = ? ORDER BY CattleIndex", Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        While RDR.Read
            Names.Add(RDR("CattleName"))
        End While
        RDR.Close()
        Dim Groups As New List(Of Cattle_Group)
        For Each N As String In Names
            Groups.Add(FarmDB_Get_Cattle_Inputs(LocationName, N))
        Next
        Return Groups
    End Function

    ''' <summary>
    ''' The farm's groups in their stored order, for one location or (with "") all of them.
    ''' Species "CATTLE" keeps only cattle, "SHEEP/GOATS" only sheep and goats, anything else all.
    ''' The groups are the farm's own objects.
    ''' </summary>
    Public Function FarmDB_Get_Ordered_Cattle_List(ByVal LocationName As String, ByVal Species As String) As List(Of Cattle_Group)
        Open_Sim_CN()
        Dim SQL As String = "SELECT LocationName, CattleName FROM Cattle_Inputs"
        ' In VB a Nothing string equals "", so both "" and Nothing drop the WHERE clause and
        ' return every location's groups.
        If LocationName <> "" Then SQL &= " WHERE LocationName = ?"
        Dim CMD As New OleDbCommand(SQL & " ORDER BY CattleIndex", Sim_CN)
        If LocationName <> "" Then CMD.Parameters.AddWithValue("@LocationName", LocationName)
        Dim Keys As New List(Of String())
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        While RDR.Read
            Keys.Add(New String() {RDR("LocationName"), RDR("CattleName")})
        End While
        RDR.Close()
        Dim Groups As New List(Of Cattle_Group)
        For Each K As String() In Keys
            ' Rows whose location or group the farm does not hold in memory are skipped. The list
            ' therefore contains only objects the farm already has.
            If Not Farm.Location_Names.Contains(K(0)) Then Continue For
            Dim G As Cattle_Group = Farm.Locations(K(0)).Get_Group(K(1))
            If IsNothing(G) Then Continue For
            ' AnimalType is searched case-sensitively for "Sheep" or "Goat", so "Dairy Goat"
            ' counts as sheep or goat.
            Dim IsSheepGoat As Boolean = G.AnimalType.Contains("Sheep") OrElse G.AnimalType.Contains("Goat")
            ' Any Species value other than the two named ones, such as "NONE", applies no filter.
            If (Species = "CATTLE" AndAlso IsSheepGoat) OrElse (Species = "SHEEP/GOATS" AndAlso Not IsSheepGoat) Then Continue For
            Groups.Add(G)
        Next
        Return Groups
    End Function

    ''' <summary>
    ''' Like FarmDB_Get_Ordered_Cattle_List for all species, keeping only the groups fed a recipe.
    ''' </summary>
    Public Function FarmDB_Get_Ordered_Fed_Cattle_List(ByVal LocationName As String) As List(Of Cattle_Group)
        Dim Groups As New List(Of Cattle_Group)
        For Each G As Cattle_Group In FarmDB_Get_Ordered_Cattle_List(LocationName, "NONE")
            ' Groups whose Recipe is Nothing, empty or only spaces are left out.
            If Not IsNothing(G.Recipe) AndAlso Trim(G.Recipe) <> "" Then Groups.Add(G)
        Next
        Return Groups
    End Function

    ''' <summary>
    ''' The locations and names (as two lists of the same order) of the groups fed the recipe.
    ''' </summary>
    Public Sub FarmDB_Get_Groups_Fed_Recipe(ByVal RecipeName As String, ByRef LocationNames As List(Of String), ByRef CattleNames As List(Of String))
        Open_Sim_CN()
        ' The two lists are rebuilt, and entry i of one pairs with entry i of the other. Both
        ' follow CattleIndex order.
        LocationNames = New List(Of String)
        CattleNames = New List(Of String)
        Dim CMD As New OleDbCommand("SELECT LocationName, CattleName FROM Cattle_Inputs WHERE RecipeName = ? ORDER BY CattleIndex", Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        While RDR.Read
            LocationNames.Add(RDR("LocationName"))
            CattleNames.Add(RDR("CattleName"))
        End While
        RDR.Close()
    End Sub

    Public Function FarmDB_Get_Groups_By_Recipe(ByVal RecipeName As String) As List(Of Cattle_Group)
        Dim LNames As List(Of String) = Nothing
        Dim CNames As List(Of String) = Nothing
        FarmDB_Get_Groups_Fed_Recipe(RecipeName, LNames, CNames)
        Dim Groups As New List(Of Cattle_Group)
        ' Each group is loaded afresh through FarmDB_Get_Cattle_Inputs, once for each location and
        ' name pair.
        For i As Integer = 0 To LNames.Count - 1
            Groups.Add(FarmDB_Get_Cattle_Inputs(LNames(i), CNames(i)))
        Next
        Return Groups
    End Function

    ''' <summary>
    ''' The milk step settings of a group: the feed its recipe adds per milk step (name, source,
    ''' source ID and mill ID, all "" when none is set), the milk per step and the number of steps.
    ''' </summary>
    Public Sub FarmDB_Get_Milk_Step_Variables(ByVal LocationName As String, ByVal CattleName As String, ByVal RecipeName As String, _
                                              ByRef FeedName As String, ByRef Source As String, ByRef SourceID As String, ByRef Mill_ID As String, _
                                              ByRef Milk_Increment As Single, ByRef Num_Milk_Increments As Integer)
        Open_Sim_CN()
        ' The outputs are reset first. A group with no row, or a recipe with no flagged feed,
        ' returns zeros and "" instead of the caller's old values.
        FeedName = "" : Source = "" : SourceID = "" : Mill_ID = ""
        Milk_Increment = 0 : Num_Milk_Increments = 0
        Dim CMD As New OleDbCommand("SELECT Milk_Increment, Num_Milk_Increments FROM Cattle_Inputs WHERE LocationName = ? AND CattleName = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        If RDR.Read Then
            If Not IsDBNull(RDR("Milk_Increment")) Then Milk_Increment = CSng(RDR("Milk_Increment"))
            If Not IsDBNull(RDR("Num_Milk_Increments")) Then Num_Milk_Increments = CInt(RDR("Num_Milk_Increments"))
        End If
        RDR.Close()
        ' The flag lives on the recipe's feed row, not on the group, so every group fed this
        ' recipe gets the same milk step feed.
        CMD = New OleDbCommand("SELECT FeedName, Source, SourceID, Mill_ID FROM RecipeFeeds WHERE RecipeName = ? AND MilkStepFeed = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        CMD.Parameters.AddWithValue("@MilkStepFeed", True)
        RDR = CMD.ExecuteReader
        ' Only the first flagged row is read. FarmDB_Set_Milk_Step_Variables leaves at most one
        ' such row per recipe.
        If RDR.Read Then
            FeedName = RDR("FeedName") : Source = RDR("Source") : SourceID = RDR("SourceID") : Mill_ID = RDR("Mill_ID")
        End If
        RDR.Close()
    End Sub

    Public Sub FarmDB_Set_Milk_Step_Variables(ByVal LocationName As String, ByVal CattleName As String, ByVal RecipeName As String, _
                                              ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
                                              ByVal Milk_Increment As Single, ByVal Num_Milk_Increments As Integer)
        Open_Sim_CN()
        ' The milk per step and the number of steps are stored on the group's own row.
        Dim CMD As New OleDbCommand("UPDATE Cattle_Inputs SET Milk_Increment = ?, Num_Milk_Increments = ? WHERE LocationName = ? AND CattleName = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@Milk_Increment", Milk_Increment)
        CMD.Parameters.AddWithValue("@Num_Milk_Increments", Num_Milk_Increments)
        CMD.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        CMD.ExecuteNonQuery()
        ' One feed per recipe is the milk step feed.
        CMD = New OleDbCommand("UPDATE RecipeFeeds SET MilkStepFeed = ? WHERE RecipeName = ?", Sim_CN)
        ' Every feed of the recipe is cleared before the chosen one is set. If the chosen key does
        ' not match any feed of the recipe, the recipe is left with no milk step feed.
        CMD.Parameters.AddWithValue("@MilkStepFeed", False)
        CMD.Parameters.AddWithValue("@RecipeName", If(RecipeName, ""))
        CMD.ExecuteNonQuery()
        ' The leading values True and RecipeName fill "MilkStepFeed = ?" and "RecipeName = ?"
        ' ahead of the feed key.
        CMD = Feed_Key_Command("UPDATE RecipeFeeds SET MilkStepFeed = ? WHERE RecipeName = ? AND FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?", _
                               GetFeedID(FeedName, Source, SourceID, Mill_ID), True, RecipeName)
        CMD.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Stores C in place of the group CattleName at C's location, keeping the group's place in the
    ''' order. With Replace_Feeds the ration's feeds and mixes replace the farm's copies; with
    ''' Replace_Recipe the ration's recipe replaces the stored one.
    ''' </summary>
    Public Sub FarmDB_Replace_Cattle_Group(ByVal C As clsCattle, ByVal CattleName As String, ByVal Replace_Inputs As Boolean, ByVal Replace_Outputs As Boolean, _
                                           ByVal Replace_Feeds As Boolean, ByVal Replace_Recipe As Boolean)
        ' Steps run in order: feeds, then recipe, then the group rows. A recipe write therefore
        ' happens after its feeds are refreshed.
        Open_Sim_CN()
        If Replace_Feeds AndAlso Not IsNothing(C.Ration) Then
            ' F is declared as Object and F.ID is resolved at run time under Option Strict Off.
            ' Only feeds the farm already holds are rewritten, so a ration feed new to the farm is
            ' not added here.
            For Each F As Object In C.Ration.Feeds
                If Farm.Contains_Feed(F.ID) Then FarmDB_Add_FarmFeed(F)
            Next
        End If
        ' FarmDB_Update_Recipe is used so that the recipe's milk step flags are written again
        ' along with it.
        If Replace_Recipe AndAlso Not IsNothing(C.Ration) AndAlso Not IsNothing(C.Ration.Recipe) Then
            FarmDB_Update_Recipe(C.Ration.Recipe)
        End If
        If Replace_Inputs OrElse Replace_Outputs Then
            ' The old CattleIndex is read before the delete removes it. The group is looked up at
            ' C's location under CattleName.
            Dim CMD As New OleDbCommand("SELECT CattleIndex FROM Cattle_Inputs WHERE LocationName = ? AND CattleName = ?", Sim_CN)
            CMD.Parameters.AddWithValue("@LocationName", If(C.Location, ""))
            CMD.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
            Dim Result As Object = CMD.ExecuteScalar
            ' With no stored row, the group goes to the end. For example, a highest index of 4
            ' gives 5, and an empty table gives -1 + 1 = 0.
            Dim Index As Integer = If(IsNothing(Result) OrElse IsDBNull(Result), FarmDB_Get_Highest_Cattle_Index() + 1, CInt(Result))
            ' Either flag leads to the same path: the group's rows in all six tables are removed,
            ' then C is handed to FarmDB_Add_Cattle with the old index.
            FarmDB_Delete_Cattle(C.Location, CattleName)
            ' This changes the caller's object, so C carries CattleName after the call.
            C.Name = CattleName
            FarmDB_Add_Cattle(C, Index)
        End If
    End Sub

#End Region

#Region "Water Sources"

    ''' <summary>
    ''' Stores a sample, replacing any sample of the same source and date.
    ''' </summary>
    Public Sub FarmDB_Add_Replace_WaterSource_Sample(ByVal WS As clsWaterSource_Sample)
        ' The delete also opens Sim_CN, so the insert below runs on an open connection. The match
        ' is on name and the exact SampleDate value.
        FarmDB_Delete_WaterSource_Sample(WS.Name, WS.SampleDate)
        Dim CMD As New OleDbCommand("INSERT INTO WaterSources (WaterSource, SampleDate, Cl, S, Ca, Mg, Na, K, Fe, Zn, Cu, Mn, Mo, TDS) " & _
                                    "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Sim_CN)
        With WS
            CMD.Parameters.AddWithValue("@WaterSource", If(.Name, ""))
            CMD.Parameters.AddWithValue("@SampleDate", .SampleDate)
            ' The twelve readings are sent as Single, in the column order Cl through TDS.
            For Each V As Single In {.Cl, .S, .Ca, .Mg, .Na, .K, .Fe, .Zn, .Cu, .Mn, .Mo, .TDS}
                CMD.Parameters.AddWithValue("?", V)
            Next
        End With
        CMD.ExecuteNonQuery()
    End Sub

    Public Sub FarmDB_Delete_WaterSource_Sample(ByVal WS_Name As String, ByVal SampleDate As Date)
        Open_Sim_CN()
        ' SampleDate must match exactly, time part included, for the row to be removed.
        Dim CMD As New OleDbCommand("DELETE FROM WaterSources WHERE WaterSource = ? AND SampleDate = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@WaterSource", If(WS_Name, ""))
        CMD.Parameters.AddWithValue("@SampleDate", SampleDate)
        CMD.ExecuteNonQuery()
    End Sub

    Public Sub FarmDB_Delete_WaterSource(ByVal WS_Name As String)
        Open_Sim_CN()
        ' Every sample of the source is removed, whatever its date.
        Dim CMD As New OleDbCommand("DELETE FROM WaterSources WHERE WaterSource = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@WaterSource", If(WS_Name, ""))
        CMD.ExecuteNonQuery()
    End Sub

#End Region

    ''' <summary>
    ''' Brings the open farm file (Sim_CN) to the current structure. A file at the current version
    ''' is left as it is; an older file (a CNCPS file being imported included) gets the tables and
    ''' columns that a new farm file has and it lacks, then the current version number. A file
    ''' made by a newer program can't be opened.
    ''' </summary>
    Public Sub Confirm_And_Update_Farm_File_Structure(Optional ByVal Importing_CNCPS_File As Boolean = False)
        Open_Sim_CN()
        Dim Version As Integer = 0
        ' If the Farm table or its FarmFileVersion column is missing, the query throws and the
        ' version is taken as 0. An empty Farm table also leaves 0, so the file gets the full
        ' update.
        Try
            Dim Result As Object = New OleDbCommand("SELECT FarmFileVersion FROM Farm", Sim_CN).ExecuteScalar
            If Not IsNothing(Result) AndAlso Not IsDBNull(Result) Then Version = CInt(Result)
        Catch ex As Exception
            Version = 0
        End Try
        If Version > CurrentFarmFileVersion Then
            Throw New ApplicationException(RM.GetString("This farm file was made by a newer version of the program and can't be opened."))
        End If
        ' A file already at the current version is not touched, and no reference file is built.
        If Version = CurrentFarmFileVersion Then Exit Sub

        ' The reference farm file is built at a fixed name in the temp folder.
        ' Add_Missing_Tables_And_Columns then compares the open file against it.
        Dim RefPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "JALNENEX_Reference_Farm.jalnenex_cattle_pro")
        Create_Farm_DB(RefPath)
        Add_Missing_Tables_And_Columns(Sim_CN, RefPath, FarmFilePwd)
        ' The UPDATE has no WHERE clause, so every Farm row gets the version. With no Farm row
        ' nothing is stored, and the next open goes through the update again.
        Dim CMD As New OleDbCommand("UPDATE Farm SET FarmFileVersion = ?", Sim_CN)
        CMD.Parameters.AddWithValue("@FarmFileVersion", CurrentFarmFileVersion)
        CMD.ExecuteNonQuery()
    End Sub

End Module

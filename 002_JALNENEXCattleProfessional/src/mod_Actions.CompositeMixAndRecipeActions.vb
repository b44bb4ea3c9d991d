' Carries out user edits to composite feeds, mix outputs and recipes as actions that update the
' in-memory Farm object, write the farm database through the FarmDB_ helpers and then refresh
' whichever screens are open. Every action returns the string "OK" once it finishes; failures from
' most Farm and database calls are rethrown as ApplicationException carrying only the original
' message. Composite edits locate the composite with Find_Composite, which checks top-level farm
' feeds first and then descends into nested composites. They then push the change into each open
' recipes screen whose ration uses that composite directly or inside another composite. Most
' recipe actions change the Farm's recipe list before the database and then notify open recipe
' screens by recipe name.
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Actions

#Region "Rename Feed Action"
    ''' <summary>
    ''' The rename is routed by FeedLocation. Exactly "Farm" goes to the farm rename. A value
    ''' containing ".jalnenex_feedbank" goes to the feedbank rename. Any other value does nothing.
    ''' </summary>
    Public Function Action__Rename_Feed(ByVal FeedLocation As String, ByVal curName As String, ByVal curSource As String, ByVal curSourceID As String, ByVal curMill_ID As String, ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, ByVal Caller As Action_Caller, Optional ByVal Create_Undo_Action As Boolean = True, Optional ByVal Update_User_Date As Boolean = True) As String

#Region "Prepare"
        ' The Farm branch is tested first, so a location that is exactly "Farm" never reaches the
        ' feedbank check. If FeedLocation is Nothing, the equality test is simply false and the
        ' Contains call below then throws.
        If FeedLocation = "Farm" Then
            Call Action__Rename_Farm_Feed(curName, curSource, curSourceID, curMill_ID, newName, newSource, newSourceID, newMill_ID, Caller, Create_Undo_Action, Update_User_Date)
        ElseIf FeedLocation.Contains(".jalnenex_feedbank") Then
            Call Action__Rename_Feedbank_Feed(FeedLocation, curName, curSource, curSourceID, curMill_ID, newName, newSource, newSourceID, newMill_ID, Caller, Create_Undo_Action, Update_User_Date)
        End If

#End Region

        ' "OK" is returned whichever branch ran, including when neither matched, so the result
        ' does not tell the caller whether a rename happened.
        Return "OK"

    End Function

#End Region

#Region "EditFarm Composite Feed Action"
    ''' <summary>
    ''' Replaces the ingredient list of a composite identified by name, source, source ID and mill
    ''' ID. The new feeds and DM amounts are set on a copy of the stored composite, the copy is
    ''' saved, the composite is date-stamped in memory and in the database, and every open view that
    ''' shows it is refreshed. Fds and DMamts are paired by index.
    ''' </summary>
    Public Function Action__Edit_Farm_Composite(ByVal CompName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, ByVal Fds As ArrayList, _
                                    ByVal DMamts As List(Of Single), ByVal Cattle_ID As String, ByVal Caller As Action_Caller, Optional ByVal Create_Undo_Action As Boolean = True, Optional ByVal UpdateRecipes As Boolean = True) As String

#Region "Prepare"
        Dim ORG_Fds As New ArrayList
        Dim ORG_DMamts As New List(Of Single)
        ' The four identifying fields are turned into the ID used for the in-memory search and for
        ' all screen notifications below.
        Dim CompID As String = GetFeedID(CompName, Source, SourceID, Mill_ID)
        Dim Fc As clsComposite = Nothing

#Region "Create Fc"
        ' Find_Composite also finds composites nested inside other composites, so a sub-composite
        ' can be edited through this action. Its result is wrapped in a new clsComposite, and the
        ' edits below are applied to that object.
        Fc = New clsComposite(Find_Composite(CompID))
        Dim UserName As String = My.Settings.UserName
        ' The value is parsed back from the short date string, so it holds today's date with the
        ' time of day at midnight. The same value is stored as the edit date, in memory and in the
        ' database.
        Dim Date_Time As Date = Now.ToShortDateString


#End Region
#Region "Build Undo Action String"


#End Region

#End Region

#Region "Action"


        '6a. Add New Composite to Farm DB
        If Fc IsNot Nothing Then
            ' Snapshot of the composite's ingredients before SetFeeds_DM replaces them. Each child
            ' is copied with the constructor matching its runtime type, and ORG_DMamts(i) holds
            ' the DM share of ORG_Fds(i), so both lists stay index-aligned.
            If Fc.Feeds.Count > 0 Then
                For i As Integer = 0 To Fc.Feeds.Count - 1
                    If TypeOf (Fc.Feeds(i)) Is clsFeed Then
                        ORG_Fds.Add(New clsFeed(CType(Fc.Feeds(i), clsFeed)))
                    Else
                        ORG_Fds.Add(New clsComposite(CType(Fc.Feeds(i), clsComposite)))
                    End If
                    ORG_DMamts.Add(Fc.DMper(i))
                Next
            End If

            ' The editor and date are set before the save so that the stored record carries them.
            Fc.LastEditedBy = UserName
            Fc.LastUpdateDate = Date_Time
            ' Fds(i) is paired with DMamts(i). The composite's ingredients are replaced only after
            ' the snapshot above has been taken.
            Fc.SetFeeds_DM(Fds, DMamts)

            'Update program structures
            Try
                ' The whole composite, with its new ingredients, is written through the add
                ' routine. Only the exception message is kept when this fails, and the steps that
                ' follow are skipped.
                FarmDB_Add_CompositeFeed(Fc)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            '6b. Edit Feed in Program Structures
            Try
                ' The edit date is also set on the Farm's own feed entry under the composite ID,
                ' so in-memory lists show the same date as the record just written.
                Farm.Edit_Feed(CompID, "Last Update Date", Date_Time, True, True)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            '6c. Edit in Farm DB
            Try
                ' The database feed row is found by name, source, source ID and mill ID rather
                ' than by ID, using the same four values the ID was built from.
                FarmDB_Edit_Singleton_Feed(CompName, Source, SourceID, Mill_ID, "Last Update Date", Date_Time, True)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try


            '7. Set red Flag in Feeds Screen if necessary
            If Farm_Feeds_Screen IsNot Nothing Then Farm_Feeds_Screen.Feed_Edited(Fc.ID)

            '8. Update Ration Values on Recipes Screens as Necessary
            If UpdateRecipes Then
                ' Each open recipes screen that has a working cattle object is checked.
                ' ContainsComposite returns "ME" when the edited composite sits directly in the
                ' ration. It returns other IDs for ration composites that contain it somewhere
                ' inside, and each of those must be rebuilt too.
                For Each F As Form In Application.OpenForms
                    If TypeOf F Is frmRecipes Then
                        Dim x As frmRecipes = DirectCast(F, frmRecipes)
                        If Not IsNothing(x.workingC) Then
                            Dim allRecipies As New List(Of String)
                            allRecipies = x.workingC.Ration.Recipe.ContainsComposite(CompID)
                            If allRecipies.Count > 0 Then
                                For Each item In allRecipies
                                    If item = "ME" Then
                                        ' The DM currently fed for this composite is read first
                                        ' and passed back to Edit_Ration_Composite together with
                                        ' the edited composite.
                                        Dim acDM As Single = x.workingC.Ration.DMFed(CompID)
                                        'update edit for cattle '@@6
                                        x.workingC.Edit_Ration_Composite(Fc, acDM)
                                        x.workingC.Edit_Ration_Composite(Fc, acDM)
                                        'end update @@6
                                        x.Update_Feed_On_Grid(CompID)
                                    Else
                                        ' An enclosing composite is reloaded from the farm
                                        ' database, looked up through Farm(item), so that the
                                        ' reloaded copy holds the edited sub-composite. It is then
                                        ' re-applied at its own current DM fed.
                                        Dim nc As New clsComposite(FarmDB_Get_Composite(Farm(item), Nothing))
                                        Dim acDM As Single = x.workingC.Ration.DMFed(item)
                                        'update edit for cattle '@@6
                                        x.workingC.Edit_Ration_Composite(nc, acDM)
                                        x.workingC.Edit_Ration_Composite(nc, acDM)
                                        'end update @@6
                                        x.Update_Feed_On_Grid(item)
                                    End If
                                Next
                            End If
                        End If

                        ' The grid row is refreshed under the ID that was re-applied: the edited
                        ' composite's ID for "ME", otherwise the enclosing composite's ID.
                        x = Nothing
                    End If
                Next

            End If


            '9 Update Composites Screen if open
            If Composites_Screen IsNot Nothing Then Composites_Screen.Update_Current_Composite()

            'Update Mixes Screen if open
            If Mixes_Screen IsNot Nothing Then
                ' The Mixes screen is refreshed in both cases; only the flag passed differs,
                ' depending on whether this edit came from that screen.
                If Caller = Action_Caller.Mixes_Screen Then
                    Mixes_Screen.Update_Current_Mix(False)
                Else
                    Mixes_Screen.Update_Current_Mix(True)
                End If
            End If

            'Flag Feed Pricing Analysis Need to Update
            If FeedPricingAnalysisForm IsNot Nothing Then FeedPricingAnalysisForm.Reset_Needed = True

            ' The farm tree is told about the change by feed ID only, with empty location and
            ' cattle names.
            If Not IsNothing(FarmTree) Then FarmTree.Farm_Object_Edited("", "", CompID)
#End Region

        End If


        Return "OK"

    End Function

    ''' <summary>
    ''' Saves an already-built composite whose ingredients were set by the caller, so no lookup or
    ''' ingredient snapshot happens here. The passed object itself is stamped with the editor and
    ''' date before it is written. Unlike the overload above, this overload does not notify the
    ''' feeds screen. It also skips the recipes screen whose ID equals Cattle_ID.
    ''' </summary>
    Public Function Action__Edit_Farm_Composite(ByVal Comp As clsComposite, ByVal Cattle_ID As String, ByVal Caller As Action_Caller, Optional ByVal Create_Undo_Action As Boolean = True, Optional ByVal UpdateRecipes As Boolean = True) As String

#Region "Prepare"

        Dim UserName As String = My.Settings.UserName
        ' Date only, with the time at midnight, for the same reason as in the overload above.
        Dim Date_Time As Date = Now.ToShortDateString


#End Region
#Region "Build Undo Action String"


#End Region

#Region "Action"


        '6a. Add New Composite to Farm DB
        If Comp IsNot Nothing Then

            Comp.LastEditedBy = UserName
            Comp.LastUpdateDate = Date_Time

            'Update program structures
            Try
                ' The caller's composite is written as is, with its ingredients unchanged apart
                ' from the stamp just applied.
                FarmDB_Add_CompositeFeed(Comp)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            '6b. Edit Feed in Program Structures
            Try
                ' Comp.ID is used directly here, whereas the database edit below locates the row
                ' by name, source, source ID and mill ID.
                Farm.Edit_Feed(Comp.ID, "Last Update Date", Date_Time, True, True)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            '6c. Edit in Farm DB
            Try
                FarmDB_Edit_Singleton_Feed(Comp.Name, Comp.Source, Comp.SourceID, Comp.Mill_ID, "Last Update Date", Date_Time, True)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try


            '8. Update Ration Values on Recipes Screen as Necessary
            If UpdateRecipes Then
                For Each F As Form In Application.OpenForms
                    If TypeOf F Is frmRecipes Then
                        Dim x As frmRecipes = DirectCast(F, frmRecipes)
                        If Not IsNothing(x.workingC) Then
                            ' The recipes screen whose ID matches Cattle_ID is left untouched;
                            ' every other open recipes screen goes through the same "ME" versus
                            ' enclosing-composite handling as the other overload.
                            If x.ID <> Cattle_ID Then
                                Dim allRecipies As New List(Of String)
                                allRecipies = x.workingC.Ration.Recipe.ContainsComposite(Comp.ID)
                                If allRecipies.Count > 0 Then
                                    For Each item In allRecipies
                                        If item = "ME" Then
                                            Dim acDM As Single = x.workingC.Ration.DMFed(Comp.ID)
                                            'update edit for cattle '@@6
                                            x.workingC.Edit_Ration_Composite(Comp, acDM)
                                            'end update @@6
                                            x.Update_Feed_On_Grid(Comp.ID)
                                            ' The composite buttons are rebuilt after each grid
                                            ' update, so the screen reflects the edited composite.
                                            x.SetUp_Composite_Buttons()
                                        Else
                                            ' Enclosing composites are reloaded from the database
                                            ' rather than taken from Comp, so their stored
                                            ' contents are what get re-applied.
                                            Dim nc As New clsComposite(FarmDB_Get_Composite(Farm(item), Nothing))
                                            Dim acDM As Single = x.workingC.Ration.DMFed(item)
                                            'update edit for cattle '@@6
                                            x.workingC.Edit_Ration_Composite(nc, acDM)
                                            'end update @@6
                                            x.Update_Feed_On_Grid(item)
                                            x.SetUp_Composite_Buttons()
                                        End If
                                    Next
                                End If
                            End If
                        End If

                        ' Clearing the local reference before moving on to the next open form has
                        ' no effect on the form itself.
                        x = Nothing
                    End If
                Next

            End If


            '9 Update Composites Screen if open
            If Composites_Screen IsNot Nothing Then Composites_Screen.Update_Current_Composite()

            'Update Mixes Screen if open
            If Mixes_Screen IsNot Nothing Then
                If Caller = Action_Caller.Mixes_Screen Then
                    Mixes_Screen.Update_Current_Mix(False)
                Else
                    Mixes_Screen.Update_Current_Mix(True)
                End If
            End If

            'Flag Feed Pricing Analysis Need to Update
            If FeedPricingAnalysisForm IsNot Nothing Then FeedPricingAnalysisForm.Reset_Needed = True

            ' As above, the farm tree is notified by feed ID only, with empty location and cattle
            ' names.
            If Not IsNothing(FarmTree) Then FarmTree.Farm_Object_Edited("", "", Comp.ID)
#End Region

        End If


        Return "OK"

    End Function
    ''' <summary>
    ''' Returns a copy of the composite with ID CompID, or Nothing. Without BaseComp, it scans
    ''' Farm.Feeds for a direct match, loading that composite from the database. Failing that, it
    ''' descends depth-first into each top-level composite, in list order. With BaseComp, it
    ''' searches only BaseComp's composite children and their descendants. Example: Farm.Feeds =
    ''' [hay, A, B] with C inside A. The scan records indexes 1 and 2 and finds no match. Searching
    ''' A then returns a copy of C, and B is not searched.
    ''' </summary>
    Public Function Find_Composite(ByVal CompID As String, Optional ByVal BaseComp As clsComposite = Nothing) As clsComposite
        Dim Comp As clsComposite = Nothing
        Dim nComp As clsComposite = Nothing
        ' Indexes of top-level composites, collected for the nested search. When a direct match
        ' ends the scan early, the list is not used.
        Dim subComps As New List(Of Integer)
        If BaseComp Is Nothing Then
            If Farm.Feeds.Count > 0 Then
                For i As Integer = 0 To Farm.Feeds.Count - 1
                    If Farm.Feeds(i).IsComposite Then
                        subComps.Add(i)
                        If Farm.Feeds(i).ID = CompID Then
                            ' The in-memory feed entry is passed to FarmDB_Get_Composite, and the
                            ' composite it returns is wrapped in a new clsComposite.
                            Comp = New clsComposite(FarmDB_Get_Composite(Farm.Feeds(i), Nothing))
                            Exit For
                        End If
                    End If

                Next
            Else
                ' An empty farm feed list ends the search at once with Nothing.
                Return Nothing
            End If
            If Comp Is Nothing Then
                If subComps.Count > 0 Then
                    For Each cmp In subComps
                        ' Each top-level composite is reloaded from the database so that the
                        ' recursive call searches its stored ingredients.
                        nComp = Find_Composite(CompID, New clsComposite(FarmDB_Get_Composite(Farm.Feeds(cmp), Nothing)))
                        If nComp IsNot Nothing Then
                            Comp = nComp
                            Exit For
                        End If
                    Next
                End If
            End If

        Else
            If BaseComp.Feeds.Count > 0 Then
                For i As Integer = 0 To BaseComp.Feeds.Count - 1
                    ' Only composite children are examined; plain feeds are skipped, since they
                    ' hold no composites to descend into.
                    If TypeOf (BaseComp.Feeds(i)) Is clsComposite Then
                        If DirectCast(BaseComp.Feeds(i), clsComposite).ID = CompID Then
                            ' The match is returned as a new clsComposite built from the child,
                            ' not as the child object inside BaseComp.
                            Comp = New clsComposite(BaseComp.Feeds(i))
                            Exit For
                        Else
                            ' The child is searched only after its own ID failed to match, which
                            ' gives a depth-first search that stops at the first match found.
                            nComp = Find_Composite(CompID, BaseComp.Feeds(i))
                            If nComp IsNot Nothing Then
                                Comp = nComp
                                Exit For
                            End If
                        End If
                    End If
                Next
            Else
                ' A composite with no ingredients contains nothing to find, so this level returns
                ' Nothing.
                Return Nothing
            End If
        End If
        ' Comp is still Nothing here when no match was found at this level or below.
        Return Comp
    End Function
#End Region

#Region "Mix Edit Actions"

    ''' <summary>
    ''' Builds a MixOutput from the individual bounds and flags and hands it to
    ''' FarmDB_Update_Mix_Output for the given composite. The four bounds are copied exactly as
    ''' given, with no ordering checks. No screens are refreshed by this action.
    ''' </summary>
    Public Function Action__Edit_Mix_Output(ByVal Comp As clsComposite, ByVal OutputName As String, ByVal SafeMinVal As Single, ByVal MinVal As Single, ByVal MaxVal As Single, ByVal SafeMaxVal As Single, ByVal InOpt As Boolean, ByVal Visible As Boolean, _
                                             Optional ByVal Caller As Action_Caller = Action_Caller.Mixes_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String

#Region "Prepare Undo Action (Environment)"


#End Region

#Region "Action"

        Dim new_MO As New MixOutput
        new_MO.Output = OutputName
        new_MO.SafeMinVal = SafeMinVal
        new_MO.MinVal = MinVal
        new_MO.MaxVal = MaxVal
        new_MO.SafeMaxVal = SafeMaxVal
        new_MO.InOpt = InOpt
        new_MO.Visible = Visible

        'Update farmDB
        FarmDB_Update_Mix_Output(Comp, new_MO)


#End Region

#Region "Prepare Undo Action (Undo)"
#End Region

        Return "OK"

    End Function
    ''' <summary>
    ''' Passes a ready MixOutput to FarmDB_Set_Mix_Output. Unlike the overload above, this one goes
    ''' through the set routine rather than the update routine.
    ''' </summary>
    Public Function Action__Edit_Mix_Output(ByVal Comp As clsComposite, ByVal new_MO As MixOutput, _
                                              Optional ByVal Caller As Action_Caller = Action_Caller.Mixes_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String
#Region "Prepare Undo Action (Environment)"


#End Region
#Region "Action"


        'Update Program Structures, and FarmDB
        FarmDB_Set_Mix_Output(Comp, new_MO)

#End Region

        Return "OK"

    End Function
    ''' <summary>
    ''' Only new_MOs is written, through FarmDB_Set_Mix_Outputs. Caller defaults to the recipes
    ''' screen here, whereas the single-output overloads default to the mixes screen.
    ''' </summary>
    Public Function Action__Edit_Mix_Outputs(ByVal Comp As clsComposite, ByVal org_MOs As List(Of MixOutput), ByVal new_MOs As List(Of MixOutput), _
                                              Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String

#Region "Prepare Undo Action (Environment)"


#End Region
#Region "Action"


        'Update Program Structures, and FarmDB
        FarmDB_Set_Mix_Outputs(Comp, new_MOs)

#End Region

        Return "OK"

    End Function
#End Region

#Region "Create Recipes Action"
    Public Function Action__Create_Recipe(ByVal RecipeName As String, ByVal Recipe_Screen_ID As String, _
                                           Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String

#Region "Prepare"

        ' A new, empty recipe is built from the name and the current user ID from settings.
        Dim Recipe As New clsRecipe(RecipeName, My.Settings.UserID)
#End Region

#Region "Action"

        'Update program structures
        Try
            ' The name is added to the Farm's recipe list before the database write. If that write
            ' then fails, the name stays in the Farm's list.
            Farm.Add_Recipe(Recipe.Name)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Add_Replace_Recipe(Recipe)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try


        'Update Recipe_Screen if necessary
        For Each F As Form In Application.OpenForms
            If TypeOf (F) Is frmRecipes Then
                Dim msF As frmRecipes = DirectCast(F, frmRecipes)
                ' The screen that started the creation, identified by Recipe_Screen_ID, is
                ' skipped; every other open recipes screen is told about the new recipe.
                If Recipe_Screen_ID <> msF.Recipe_Screen_ID Then
                    msF.Recipe_Created(RecipeName)
                End If

                msF = Nothing
            End If
        Next


        'Flag Feed Pricing Analysis Need to Update
        If FeedPricingAnalysisForm IsNot Nothing Then FeedPricingAnalysisForm.Reset_Needed = True

#End Region

#Region "Prepare Undo Action"

#End Region

        Return "OK"

    End Function

#End Region

#Region "Add Recipes Action"

    Public Function Action__Add_Recipe(ByVal R As clsRecipe, _
                                           Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String

#Region "Prepare"

        ' The stored recipe is a copy of R, built with an empty second argument, and its Name is
        ' used for both the Farm list and the screens.
        Dim Recipe As New clsRecipe(R, "")
#End Region

#Region "Action"

        'Update program structures
        Try
            Farm.Add_Recipe(Recipe.Name)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Add_Replace_Recipe(Recipe)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try


        'Update Recipe_Screen if necessary
        For Each F As Form In Application.OpenForms
            If TypeOf (F) Is frmRecipes Then
                ' Unlike Action__Create_Recipe, every open recipes screen is notified here, with
                ' no originating screen left out.
                DirectCast(F, frmRecipes).Recipe_Created(Recipe.Name)
            End If
        Next


        'Flag Feed Pricing Analysis Need to Update
        If FeedPricingAnalysisForm IsNot Nothing Then FeedPricingAnalysisForm.Reset_Needed = True

#End Region

#Region "Prepare Undo Action"

#End Region

        Return "OK"

    End Function

#End Region

#Region "Modify Recipes Action"
    Public Function Action__Replace_Recipe(ByVal R As clsRecipe, _
                                           Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String

#Region "Action"

        'Update program structures
        Try
            ' Only the database is written here; the Farm's recipe list is not touched, since the
            ' recipe name stays the same.
            FarmDB_Add_Replace_Recipe(R)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        For Each F As Form In Application.OpenForms
            If TypeOf (F) Is frmRecipes Then
                Dim x As frmRecipes = DirectCast(F, frmRecipes)
                ' Only the first open recipes screen showing a recipe with this name is refreshed.
                ' The loop then exits, so any other screen showing the same recipe is not
                ' refreshed.
                If x.RecipeName = R.Name Then
                    x.Update_Recipes_Screen("", True)
                    Exit For
                End If
                x = Nothing
            End If
        Next


        'Flag Feed Pricing Analysis Need to Update
        If FeedPricingAnalysisForm IsNot Nothing Then FeedPricingAnalysisForm.Reset_Needed = True

#End Region

#Region "Prepare Undo Action"

#End Region
        Return "OK"

    End Function
#End Region

#Region "Assign Recipe Action"
    ''' <summary>
    ''' Points the cattle group CName at location LName to RecipeName, in memory and in the
    ''' database. It then sets an optimizer feed constraint for every feed in the new recipe. When
    ''' orgC is given, that cattle's existing constraints are reused for feeds it already has.
    ''' </summary>
    Public Function Action__Assign_Recipe(ByVal RecipeName As String, ByVal LName As String, ByVal CName As String, _
                                          Optional ByVal orgC As clsCattle = Nothing, Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String

#Region "Prepare Action Environment"
        Dim Org_RecipeName As String = ""
        Dim Org_Fds As New ArrayList
        Dim FName As String = ""
        Dim R As clsRecipe = Nothing

#Region "Get Org_Fds"
        ' The currently assigned recipe name is read before the assignment replaces it. An empty
        ' or blank name means no recipe was assigned.
        Org_RecipeName = Farm.Locations(LName).Cattle(CName).Recipe

        If Trim(Org_RecipeName) <> "" Then
            Try
                ' If the previous recipe cannot be loaded, the assignment still goes ahead, with R
                ' left as Nothing.
                R = New clsRecipe(FarmDB_Get_Recipe(Org_RecipeName), "")
            Catch Ex As Exception
                R = Nothing
            End Try
        End If
        Dim cR As clsRecipe
        Try
            ' The new recipe must load. A failure is rethrown here, before anything in memory or
            ' the database has changed.
            cR = New clsRecipe(FarmDB_Get_Recipe(RecipeName), "")
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Get Original Feeds on Cattle and set as Undo Action
        If R IsNot Nothing Then
            If R.Feeds.Count > 0 Then
                For x = 0 To R.Feeds.Count - 1
                    ' The feed IDs of the previous recipe are gathered here, in the recipe's own
                    ' order.
                    Org_Fds.Add(R.FeedID(x))
                Next
            End If
        End If
#End Region

#End Region

#Region "Action"
        'Update program structures
        Farm.Assign_Recipe_To_Cattle(LName, CName, RecipeName)

        Try
            FarmDB_Edit_Cattle_SingleInput(CName, LName, "RecipeName", RecipeName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try


        If IsNothing(orgC) Then

            ' Without orgC, every feed in the new recipe takes its stored constraint, or a default
            ' one when none is stored. Set_Opt_Feed_Constraint receives False in this case.
            If cR.Feeds.Count > 0 Then
                For x = 0 To cR.Feeds.Count - 1
                    FName = cR.FeedID(x)

                    Dim ofc As OptimizerFeedConstraint = FarmDB_Get_Optimizer_Feed_Constraint(LName, CName, FName)
                    ' A constraint with no FeedID is treated as absent and replaced by a default
                    ' one built for this location, cattle and feed, with 0 as the last argument.
                    If IsNothing(ofc.FeedID) Then
                        ofc = Create_Default_Opt_Feed_Constraint(LName, CName, FName, 0)
                    End If
                    Set_Opt_Feed_Constraint(LName, CName, ofc, False)
                Next
            End If

        Else

            If cR.Feeds.Count > 0 Then
                For x = 0 To cR.Feeds.Count - 1
                    FName = cR.FeedID(x)

                    ' A constraint held by orgC for this feed is passed with True. Feeds that orgC
                    ' lacks fall back to the stored-or-default path, with False, as in the branch
                    ' above.
                    If orgC.OptFCs.ContainsKey(FName) Then
                        Set_Opt_Feed_Constraint(LName, CName, orgC.OptFCs(FName), True)
                    Else
                        Dim ofc As OptimizerFeedConstraint = FarmDB_Get_Optimizer_Feed_Constraint(LName, CName, FName)
                        If IsNothing(ofc.FeedID) Then
                            ofc = Create_Default_Opt_Feed_Constraint(LName, CName, FName, 0)
                        End If
                        Set_Opt_Feed_Constraint(LName, CName, ofc, False)
                    End If
                Next
            End If
        End If

        For Each F As Form In Application.OpenForms
            If TypeOf (F) Is frmRecipes Then
                Dim msgF As frmRecipes = DirectCast(F, frmRecipes)

                'Update recipe button captions

                msgF.Recipe_Assigned(RecipeName, LName, CName)
                msgF = Nothing
            End If
        Next


        'Flag Feed Pricing Analysis Need to Update
        If FeedPricingAnalysisForm IsNot Nothing Then FeedPricingAnalysisForm.Reset_Needed = True

#End Region

#Region "Prepare Undo Action"


#End Region

        Return "OK"

    End Function
#End Region

#Region "Rename Recipes Action"
    ''' <summary>
    ''' The recipe is renamed in the Farm first and then in the database. If the database rename
    ''' fails after the Farm rename succeeded, only the in-memory name has changed.
    ''' </summary>
    Public Function Action__Rename_Recipe(ByVal curName As String, ByVal newName As String, _
                                          Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String


#Region "Action"

        'Update program structures
        Try
            Farm.Rename_Recipe(curName, newName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Rename_Recipe(curName, newName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Update any open recipe screens
        For Each F As Form In Application.OpenForms
            If TypeOf (F) Is frmRecipes Then
                Dim msgF As frmRecipes = DirectCast(F, frmRecipes)
                ' Each open recipes screen receives both names, so it can match entries by the old
                ' name.
                msgF.Recipe_Renamed(curName, newName)
                msgF = Nothing
            End If
        Next


        'Flag Feed Pricing Analysis Need to Update
        If FeedPricingAnalysisForm IsNot Nothing Then FeedPricingAnalysisForm.Reset_Needed = True


#End Region

#Region "Prepare Undo Action (Environment)"


#End Region

        Return "OK"

    End Function
#End Region

#Region "Copy Recipes Action"
    Public Function Action__Copy_Recipe(ByVal curName As String, ByVal newName As String, _
                                          Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String

        ' The source recipe is loaded by curName and copied with newName as the second argument.
        ' If the load throws, the exception is not wrapped here and nothing has been changed yet.
        Dim R As New clsRecipe(FarmDB_Get_Recipe(curName), newName)

#Region "Action"

        'Update program structures
        Try
            ' The Farm receives R.Name, but the screens below are told newName.
            Farm.Add_Recipe(R.Name)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Add_Replace_Recipe(R)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try


        'Update Recipe_Screen if necessary
        For Each F As Form In Application.OpenForms
            If TypeOf (F) Is frmRecipes Then
                DirectCast(F, frmRecipes).Recipe_Created(newName)
            End If
        Next


        'Flag Feed Pricing Analysis Need to Update
        If FeedPricingAnalysisForm IsNot Nothing Then FeedPricingAnalysisForm.Reset_Needed = True

#End Region

#Region "Prepare Undo Action"

#End Region

        Return "OK"

    End Function
#End Region

#Region "Delete Recipes Action"
    Public Function Action__Delete_Recipe(ByVal Name As String, _
                                          Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String

#Region "Prepare (Action Environment)"
        Try
            ' A load failure is caught, so a recipe that cannot be read from the database still
            ' goes through the deletion steps below.
            Dim R As New clsRecipe(FarmDB_Get_Recipe(Name), "")
        Catch x As Exception
            Dim R As New clsRecipe(Name, "")

        End Try


#End Region
#Region "Action"

        'Update program structures
        Try
            ' The in-memory delete comes first; if the database delete then throws, the recipe is
            ' already gone from the Farm.
            Farm.Delete_Recipe(Name)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        Try
            FarmDB_Delete_Recipe(Name)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        'Update Cattle_Screen (if open), not necessary

        'Update Recipe_Screen (if open)
        Dim F As Form
        ' Every open recipes screen is told about the deletion by name.
        For Each F In Application.OpenForms()
            If TypeOf (F) Is frmRecipes Then
                ' do in case of multiple recipe screens open
                DirectCast(F, frmRecipes).Recipe_Deleted(Name)
            End If
        Next F


        'Flag Feed Pricing Analysis Need to Update
        If FeedPricingAnalysisForm IsNot Nothing Then FeedPricingAnalysisForm.Reset_Needed = True


#End Region

#Region "Prepare Undo Action (Undo)"

#End Region

        Return "OK"

    End Function

#End Region

End Module

Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Module mod_Actions

    ''' <summary>
    ''' Moves the feeds of one recipe to new positions in the DB and refreshes any recipe screen
    ''' showing that recipe. FeedIDs and Ranks are read as parallel lists, one rank per feed ID.
    ''' Returns "OK" on success; a DB failure is rethrown.
    ''' </summary>
    Public Function Action__Reorder_Recipe_Feeds(RecipeName As String, FeedIDs As List(Of String), Ranks As List(Of Integer),
                                Optional Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional Create_Undo_Action As Boolean = True) As String

        '-- Get recipe
        Dim workingR As clsRecipe = FarmDB_Get_Recipe(RecipeName)

        ' The current order is captured before the DB call, because after
        ' FarmDB_Change_Recipe_Feed_Indices the recipe would report the new order. Each entry
        ' records a feed ID with its current index. If the recipe is not found, both lists stay
        ' empty.
        Dim undoFeedIDs As New List(Of String) '-- the original sort order
        Dim undoRanks As New List(Of Integer)  '-- This will be used later to create an undo action
        If Not workingR Is Nothing Then
            If workingR.Feeds.Count > 0 Then
                Dim r As Integer
                For r = 0 To workingR.Feeds.Count - 1
                    undoFeedIDs.Add(workingR.FeedID(r))
                    undoRanks.Add(r)
                Next
            End If
        End If

        '-- Change indices in DB
        Try
            FarmDB_Change_Recipe_Feed_Indices(RecipeName, FeedIDs, Ranks)
        Catch ex As Exception
            ' Only the message is carried into the ApplicationException, so callers see that type
            ' rather than the original exception or its stack.
            Throw New System.ApplicationException(ex.Message)
        End Try

        '-- Update any recipe screen(s) that may be open
        For Each Frm As Form In Application.OpenForms
            If TypeOf (Frm) Is frmRecipes Then
                Dim fRecip As frmRecipes = CType(Frm, frmRecipes)
                ' Only screens whose working cattle use this recipe are refreshed; other recipe
                ' screens are left as they are.
                If Not IsNothing(fRecip.workingC) AndAlso fRecip.workingC.RecipeName = RecipeName Then
                    fRecip.Update_Recipes_Screen("", True)
                End If
                fRecip = Nothing
            End If
        Next

        '-- Finished
        Return "OK"

    End Function
    ''' <summary>
    ''' Reorders locations in the farm object first and then writes the full resulting order to the
    ''' DB. The DB therefore always mirrors the farm object's order, not the Ranks passed in.
    ''' </summary>
    Public Function Action__Reorder_Locations(LocationNames As List(Of String), Ranks As List(Of Integer),
                                Optional Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional Create_Undo_Action As Boolean = True) As String

        '-- Change ranks in farm object
        Farm.Reorder_Locations(LocationNames, Ranks)

        '-- Change indices in DB
        Dim undoLocationNames As New List(Of String)
        ' This list is read after Farm.Reorder_Locations, so it holds the new order. Moving this
        ' block above the reorder would write the old order to the DB.
        If Not Farm.Locations Is Nothing Then
            If Farm.Locations.Count > 0 Then
                Dim r As Integer
                For r = 0 To Farm.Locations.Count - 1
                    undoLocationNames.Add(Farm.Location_Names(r))
                Next
            End If
        End If
        FarmDB_Reorder_Locations(undoLocationNames)

        '-- Update locations grid
        If Caller = Action_Caller.Reorder_Locations Then
            For Each Frm As Form In Application.OpenForms
                If TypeOf (Frm) Is frmLocations Then
                    Dim fLoc As frmLocations = CType(Frm, frmLocations)
                    fLoc.SetUp_Locations_Spread()
                    ' Only the first open locations screen found is rebuilt.
                    Exit For
                End If
            Next
        End If

        '-- Finished
        Return "OK"

    End Function
    ''' <summary>
    ''' Same pattern as the location reorder: the farm object is reordered first, then its whole
    ''' recipe list is written to the DB in that order.
    ''' </summary>
    Public Function Action__Reorder_Recipes(RecipeNames As List(Of String), Ranks As List(Of Integer),
                                Optional Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional Create_Undo_Action As Boolean = True) As String

        '-- Change ranks in farm object
        Farm.Reorder_Recipes(RecipeNames, Ranks)

        '-- Change indices in DB
        Dim undoRecipes As New List(Of String)
        If Not Farm.Recipes Is Nothing Then
            If Farm.Recipes.Count > 0 Then
                Dim r As Integer
                For r = 0 To Farm.Recipes.Count - 1
                    undoRecipes.Add(Farm.Recipes(r))
                Next
            End If
        End If
        ' The DB receives the complete recipe list, not just the names that moved.
        FarmDB_Reorder_Recipes(undoRecipes)

        '-- Finished
        Return "OK"

    End Function
    ''' <summary>
    ''' Replaces a composite in a recipe with its constituent feeds, scaled to the composite's
    ''' share. Returns a status string: "NO COMPOSITE", "NOT A COMPOSITE", "COMPOSITE LOCKED",
    ''' "ERROR DECOMPOSING" or "OK". None of the early returns change the farm or the DB.
    ''' </summary>
    Public Function Action__Decompose_Recipe_Composite(RecipeName As String, CompID As String,
                                    Optional Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional Create_Undo_Action As Boolean = True) As String

        '-- Make a copy of the current recipe
        Dim workingR As New clsRecipe(FarmDB_Get_Recipe(RecipeName), "")

        '-- Check composite present in recipe
        If CompID = "" Then Return "NO COMPOSITE"

        '-- Check item is a composite
        If Not Farm(CompID).IsComposite Then Return "NOT A COMPOSITE"

        '-- Get the composite object
        Dim Comp As New clsComposite(FarmDB_Get_Composite(Farm(CompID), Nothing))

        '-- Check the composite is not locked
        If Comp.Locked Then Return "COMPOSITE LOCKED"

        '-- Decompose
        Dim ItemsOut As New ArrayList
        Dim perDMsOut As New List(Of Single)
        ' Decompose fills ItemsOut and perDMsOut as parallel lists: one item and its share of
        ' recipe DM at matching indices.
        Dim compDMper As Single = workingR.perDM(CompID) '-- how much composite in recipe
        Try
            ' Any failure here is reported as a status string rather than thrown. Nothing has been
            ' written yet at this point.
            Comp.Decompose(compDMper, ItemsOut, perDMsOut)
        Catch exx As Exception
            Return "ERROR DECOMPOSING"
        End Try

        '-- Check if feed is present in the optimizer for any groups, note groups and feeds for use later
        Dim LocationNames As New List(Of String)
        ' LocationNames and GroupNames are parallel. There is one entry per cattle group fed this
        ' recipe, so a location repeats once for each matching group.
        Dim GroupNames As New List(Of String)
        If Farm.Locations.Count > 0 Then
            Dim l As Integer
            For l = 0 To Farm.Locations.Count - 1
                If Farm.Locations(l).Cattle_Groups.Count > 0 Then
                    Dim g As Integer
                    For g = 0 To Farm.Locations(l).Cattle_Groups.Count - 1
                        If Farm.Locations(l).Cattle_Groups(g).Recipe = RecipeName Then
                            LocationNames.Add(Farm.Locations(l).Name)
                            GroupNames.Add(Farm.Locations(l).Cattle_Groups(g).Name)
                        End If
                    Next
                End If
            Next
        End If

        '-- Add constituent feeds to the farm
        If ItemsOut.Count > 0 Then
            Dim r As Integer
            Dim feedID As String
            Dim fIndex As Integer
            Dim oldConstraint As OptimizerFeedConstraint

            For r = 0 To ItemsOut.Count - 1

                '-- Add feed to farm feeds list
                Call Action__Transfer_Feed_To_Farm(ItemsOut(r), Action_Caller.Composite_Decomposition, True, True)
                If TypeOf (ItemsOut(r)) Is clsFeed Then
                    feedID = CType(ItemsOut(r), clsFeed).ID
                Else
                    feedID = CType(ItemsOut(r), clsComposite).ID
                End If

                If LocationNames.Count > 0 Then
                    For fIndex = 0 To LocationNames.Count - 1
                        '-- Set feed constraint to be default for the group
                        oldConstraint = FarmDB_Get_Optimizer_Feed_Constraint(LocationNames(fIndex), GroupNames(fIndex), feedID)
                        ' A missing constraint comes back with no FeedID. Only then is a default
                        ' with value 0 created; an existing constraint is reapplied unchanged.
                        If IsNothing(oldConstraint.FeedID) Then
                            oldConstraint = Create_Default_Opt_Feed_Constraint(LocationNames(fIndex), GroupNames(fIndex), feedID, 0)
                        End If
                        Call Set_Opt_Feed_Constraint(LocationNames(fIndex), GroupNames(fIndex), oldConstraint, False)
                    Next
                End If

            Next
        End If

        '-- Add feeds from composite to the recipe 
        workingR.AddFeeds_w_perDMs(ItemsOut, perDMsOut, -1)

        '-- Remove composite from recipe and save
        workingR.DateLastEdited = CDate(Now.ToShortDateString)
        workingR.RemoveFeed(CompID)
        Try
            ' Feeds were already added to the farm and constraints set above. If this save throws,
            ' those changes stay, while the saved recipe still holds the composite.
            FarmDB_Add_Replace_Recipe(workingR)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        '-- Update any recipes screen that may be open
        For Each Frm As Form In Application.OpenForms
            If TypeOf (Frm) Is frmRecipes Then
                Dim fRecip As frmRecipes = CType(Frm, frmRecipes)
                If Not IsNothing(fRecip.workingC) AndAlso fRecip.workingC.RecipeName = RecipeName Then
                    fRecip.Update_Recipes_Screen("", True)
                End If
                fRecip = Nothing
            End If
        Next

        '-- Trigger pricing
        If Not FeedPricingAnalysisForm Is Nothing Then
            ' Recipe content changed, so an open pricing analysis is flagged to recalculate.
            FeedPricingAnalysisForm.Reset_Needed = True
        End If

        '-- Finished
        Return "OK"

    End Function
    ''' <summary>
    ''' Folds a composite back into a recipe at Comp_perDM_In_Recipe percent of DM. Each constituent
    ''' feed in the recipe is reduced by its share of the composite and removed once it reaches
    ''' zero.
    ''' </summary>
    Public Function Action__Recompose_Recipe_Composite(RecipeName As String, CompID As String, Comp_perDM_In_Recipe As Single,
                                    Optional Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional Create_Undo_Action As Boolean = True) As String

        '-- Make a copy of the current recipe
        Dim workingR As New clsRecipe(FarmDB_Get_Recipe(RecipeName), "")

        '-- Check composite present 
        If CompID = "" Then Return "NO COMPOSITE"

        '-- Check recipe 
        If workingR Is Nothing Then Return "NO RECIPE"

        '-- Check item is a composite
        If Not Farm(CompID).IsComposite Then Return "NOT A COMPOSITE"

        '-- Get the composite object
        Dim Comp As New clsComposite(FarmDB_Get_Composite(Farm(CompID), Nothing))

        '-- Subtract the recomposed composite from the recipe
        Dim Comp_perDM_in_recipe_current As Single
        Dim New_Comp_perDM As Single
        Dim perDMsOut As New List(Of Single)
        Dim Feeds_to_remove As New List(Of String)
        Dim compFeedID As String = ""
        ' perDMsOut receives exactly one value per recipe feed, in recipe order, so Set_perDMs can
        ' apply it by position.
        If Not workingR Is Nothing Then
            If workingR.Feeds.Count > 0 Then
                Dim r As Integer
                For r = 0 To workingR.Feeds.Count - 1
                    compFeedID = workingR.FeedID(r)
                    If Not Comp.ContainsFeed(compFeedID, False) Then
                        '-- Keep all feeds that are not constituent feeds in the composite
                        perDMsOut.Add(workingR.perDM(compFeedID))
                    Else
                        '-- For all feeds that are constituent feeds in the composite, first reduce the feed value by the amount of composite feed, 
                        'then if feed is to be removed make note so that all group override constraints can be checked later
                        Comp_perDM_in_recipe_current = Comp.DMper(compFeedID) / 100 * Comp_perDM_In_Recipe
                        ' The constituent's share equals its DM percent in the composite times the
                        ' composite's share of the recipe. Example: 40% of a composite at 25 gives
                        ' 10. A feed at 12 becomes 2, while a feed at 8 is clamped to 0 rather
                        ' than going negative.
                        New_Comp_perDM = Math.Max(workingR.perDM(compFeedID) - Comp_perDM_in_recipe_current, 0)
                        perDMsOut.Add(New_Comp_perDM)
                        ' Only feeds that reached exactly zero are removed. A feed with a small
                        ' remainder stays in the recipe.
                        If New_Comp_perDM = 0 Then
                            Feeds_to_remove.Add(compFeedID)
                        End If
                    End If
                Next
            End If
        End If

        '-- Set revised amounts
        workingR.Set_perDMs(perDMsOut)

        '-- Add composite to recipe
        workingR.Add_Feed(Comp, Comp_perDM_In_Recipe, False)

        '-- Remove the constituent feeds from the recipe
        If Feeds_to_remove.Count > 0 Then
            ' Removal waits until after Set_perDMs and the composite is added. Removing a feed
            ' earlier would shift positions and misalign perDMsOut with the recipe's feeds.
            Dim z As Integer
            For z = 0 To Feeds_to_remove.Count - 1
                Dim F As String = Feeds_to_remove(z)
                workingR.RemoveFeed(F)
            Next
        End If

        '-- Any locked groups using the recipe need to have the composite feed ID added to their feed overrides ((set to "UseMix" )
        Dim LocationsOut As New List(Of String)
        Dim GroupsOut As New List(Of String)
        If Farm.Locations.Count > 0 Then
            For l = 0 To Farm.Locations.Count - 1
                If Farm.Locations(l).Cattle_Groups.Count > 0 Then
                    For g = 0 To Farm.Locations(l).Cattle_Groups.Count - 1
                        If Farm.Locations(l).Cattle_Groups(g).Recipe = RecipeName Then
                            LocationsOut.Add(Farm.Locations(l).Name)
                            GroupsOut.Add(Farm.Locations(l).Cattle_Groups(g).Name)
                        End If
                    Next
                End If
            Next
        End If
        If LocationsOut.Count > 0 Then
            Dim oldConstraint As OptimizerFeedConstraint
            For i = 0 To LocationsOut.Count - 1

                '-- Get feed constraint: if no feed constraint then create default
                oldConstraint = FarmDB_Get_Optimizer_Feed_Constraint(LocationsOut(i), GroupsOut(i), CompID)
                ' Each group fed this recipe gets a constraint for the composite; an existing one
                ' is kept and a missing one is created as a default.
                If IsNothing(oldConstraint.FeedID) Then
                    oldConstraint = Create_Default_Opt_Feed_Constraint(LocationsOut(i), GroupsOut(i), CompID, 0)
                End If

                '-- Set feed constraint to default
                Call Set_Opt_Feed_Constraint(LocationsOut(i), GroupsOut(i), oldConstraint, False)
            Next
        End If

        '-- Save recipe
        Try
            FarmDB_Add_Replace_Recipe(workingR)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        '-- Update any recipes screen that may be open
        For Each Frm As Form In Application.OpenForms
            If TypeOf (Frm) Is frmRecipes Then
                Dim fRecip As frmRecipes = CType(Frm, frmRecipes)
                If Not IsNothing(fRecip.workingC) AndAlso fRecip.workingC.RecipeName = RecipeName Then
                    fRecip.Update_Recipes_Screen("", True)
                End If
                fRecip = Nothing
            End If
        Next

        '-- Trigger pricing
        If Not FeedPricingAnalysisForm Is Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If

        '-- Finished
        Return "OK"

    End Function
    ''' <summary>
    ''' Writes only to the DB. Unlike the recipe reorder, no open screen is refreshed here.
    ''' </summary>
    Public Function Action__Reorder_Mix_Feeds(MixID As String, FeedIDs As List(Of String), Ranks As List(Of Integer),
                                Optional Caller As Action_Caller = Action_Caller.Mixes_Screen, Optional Create_Undo_Action As Boolean = True) As String

        '-- NOTES: this function is for Mix and RTM compositions

        '-- Change indices in DB
        Try
            FarmDB_Change_Mix_Feed_Indices(MixID, FeedIDs, Ranks)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        '-- Finished
        Return "OK"

    End Function
    ''' <summary>
    ''' Builds a new composite from selected recipe feeds and puts it into the recipe in their place
    ''' at CompDMPerInRecipe. FeedIDs and DMamts are parallel lists. An empty FeedIDs returns "NO
    ''' FEEDS SELECTED" before anything is written.
    ''' </summary>
    Public Function Action__Create_Composite_From_Recipe(RecipeName As String, CompName As String, CompSource As String, CompSourceID As String, CompMill_ID As String,
            FeedIDs As List(Of String), DMamts As List(Of Single), CompDMPerInRecipe As Single,
            Optional Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional Create_Undo_Action As Boolean = True, Optional Notes As String = "",
            Optional IWP As Boolean = False, Optional WorkingPrice As Single = 0) As String

        '-- NOTES: FeedIDs and DMamts are lists of items that need to be transferred from the constituent feeds of a composition.

        '-- Make copies of recipe being used
        Dim workingR As New clsRecipe(FarmDB_Get_Recipe(RecipeName), "")

        '-- ID of the new composite
        Dim CompID As String = GetFeedID(CompName, CompSource, CompSourceID, CompMill_ID)

        '-- Check feeds
        If FeedIDs.Count = 0 Then Return "NO FEEDS SELECTED"

        '-- Get existing recipe 
        Dim originalIDs As New List(Of String)
        ' This snapshot of feed IDs and their perDMs is kept in recipe order. It is pruned below
        ' in step with the recipe, so the two stay aligned.
        Dim originalPerDMs As New List(Of Single)
        Dim f As Integer
        If workingR.Feeds.Count > 0 Then
            For f = 0 To workingR.Feeds.Count - 1
                originalIDs.Add(workingR.FeedID(f))
                originalPerDMs.Add(workingR.perDM(f))
            Next

        End If

        '-- Create composite from recipe
        Dim Comp As clsComposite
        Dim oFeed As Object
        Dim ItemsOut As New ArrayList
        For f = 0 To FeedIDs.Count - 1
            '-- Retreive feed from DB
            oFeed = FarmDB_Get_Feed(Farm(FeedIDs(f)))
            '-- Add to composite
            ItemsOut.Add(oFeed)
        Next
        Comp = New clsComposite(CompName, CompSource, CompSourceID, CompMill_ID, ItemsOut, DMamts, Nothing, Nothing)
        Comp.LastEditedBy = My.Settings.UserName
        Comp.LastUpdateDate = Now.ToShortDateString
        Comp.Notes = Notes
        Comp.IndependentWorkingPrice = IWP
        If IWP = True Then Comp.WorkingPrice = WorkingPrice

        '-- Add to farm object
        Dim NewC As New Fd(Comp.ID)
        With Comp
            NewC.FeedType = "Composite"
            NewC.IsComposite = True
            NewC.WorkingPrice = .WorkingPrice
            NewC.IWP = .IndependentWorkingPrice
            NewC.Unlockable = .Unlockable
            NewC.LastUpdateDate = .LastUpdateDate
            NewC.LastEditedBy = .LastEditedBy
            NewC.PWD = .Password
            NewC.Notes = .Notes
        End With
        Try
            ' The farm entry is added first; if this throws, nothing has been written to the DB.
            Farm.Add_Feed(NewC)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        '-- Add to DB
        Try
            ' The index passed is the last farm feed position. That depends on Farm.Add_Feed
            ' having just appended the new composite, so these two calls must stay in this order.
            FarmDB_Add_FarmFeed(Comp, Farm.Feeds.Count - 1, True)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        '-- Update recipe
        workingR.Formulator = My.Settings.UserID
        workingR.DateLastEdited = CDate(Now.ToShortDateString) '-- Does not include time elapsed
        ' Each selected feed is removed from the recipe and from the snapshot at the same time,
        ' keeping originalIDs and originalPerDMs matched to the recipe's remaining feeds.
        For f = 0 To FeedIDs.Count - 1
            workingR.RemoveFeed(FeedIDs(f))
            If originalIDs.Count > 0 Then
                Dim foundAt As Integer = -1
                Dim originalF As Integer
                For originalF = 0 To originalIDs.Count - 1
                    If originalIDs(originalF) = FeedIDs(f) Then
                        foundAt = originalF
                        Exit For
                    End If
                Next
                ' A selected feed not found in the snapshot leaves both snapshot lists unchanged.
                If foundAt >= 0 Then
                    originalIDs.RemoveAt(foundAt)
                    originalPerDMs.RemoveAt(foundAt)
                End If
            End If
        Next
        workingR.Add_Feed(Comp, CompDMPerInRecipe, 0, False)
        ' The composite's share is appended after the remaining feeds' shares. Set_perDMs applies
        ' this list to the recipe's feeds by position.
        originalPerDMs.Add(CompDMPerInRecipe)
        workingR.Set_perDMs(originalPerDMs)

        '-- Update in DB
        Try
            FarmDB_Add_Replace_Recipe(workingR)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        '-- Any locked groups using the recipe need to have the new composite feed ID added to their feed overrides (set to UseMix or UseMixOverride )
        With Farm
            If .Locations.Count > 0 Then
                For l = 0 To .Locations.Count - 1
                    If .Locations(l).Cattle_Groups.Count > 0 Then
                        For g = 0 To .Locations(l).Cattle_Groups.Count - 1
                            If .Locations(l).Cattle_Groups(g).Recipe = RecipeName Then
                                Dim LocName As String = .Location_Names(l)
                                Dim CattName As String = .Locations(l).Cattle_Names(g)
                                ' Unlike the decompose and recompose actions, a fresh default
                                ' constraint is built here without reading any existing one.
                                Dim Cons As OptimizerFeedConstraint = Create_Default_Opt_Feed_Constraint(LocName, CattName, CompID, 0)
                                Call Set_Opt_Feed_Constraint(LocName, CattName, Cons, True)
                            End If
                        Next
                    End If
                Next
            End If
        End With

        '-- Update any recipes, feeds or mixes open screens
            For Each Frm As Form In Application.OpenForms
                If TypeOf (Frm) Is frmRecipes Then
                    Dim fRecip As frmRecipes = CType(Frm, frmRecipes)
                    If Not IsNothing(fRecip.workingC) AndAlso fRecip.workingC.RecipeName = RecipeName Then
                        fRecip.Update_Recipes_Screen("", True)
                    End If
                    fRecip = Nothing
                ElseIf TypeOf (Frm) Is frmComposites Then
                    CType(Frm, frmComposites).Composite_Added_From_Recipes(Comp.ID)
                ElseIf TypeOf (Frm) Is frmMixes Then
                    CType(Frm, frmMixes).Mix_Added_From_Recipes(Comp.ID)
                End If
            Next
        If Not Farm_Feeds_Screen Is Nothing Then
            ' The feeds screen is skipped when it started this action.
            If Caller <> Action_Caller.Farm_Feeds_Screen Then
                Farm_Feeds_Screen.Feed_Added("Farm", CompID)
            End If
        End If

        '-- Update available feeds grid
        If Not Feed_CT Is Nothing Then
            Feed_CT.SetUp_Available_Feeds_Grid()
        End If

        '-- Trigger pricing
        If Not FeedPricingAnalysisForm Is Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If

        '-- Finished
        Return "OK"

    End Function
    ''' <summary>
    ''' Changes a feed's password in the farm object, then in the DB, then tells open feed, recipe,
    ''' composite and mix screens.
    ''' </summary>
    Public Function Action__Set_Feed_Password(Name As String, Source As String, SourceID As String, Mill_ID As String,
            oldPWD As String, newPWD As String, Caller As Action_Caller, Optional Create_Undo_Action As Boolean = True) As String

        '-- Change password in farm
        Dim FeedID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
        Try
            ' If the farm edit throws, the DB password is left unchanged.
            Farm.Edit_Feed(FeedID, "Password", newPWD, True, True)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        '-- Change in the DB
        FarmDB_Set_Feed_Password(Name, Source, SourceID, Mill_ID, newPWD)

        '-- Notify any feed screens that some feed has been changed
        If Not Farm_Feeds_Screen Is Nothing Then
            Farm_Feeds_Screen.Feed_Edited(FeedID)
        End If

        '-- Notify any recipe screen(s) that some feed has been changed
        For Each Frm As Form In Application.OpenForms
            If TypeOf (Frm) Is frmRecipes Then
                ' Every recipe screen is notified, whatever recipe it shows.
                CType(Frm, frmRecipes).Feed_Edited(Name, Source, SourceID, Mill_ID)
            End If
        Next

        '-- Notify any composite screen current composite may have been edited
        If Not Composites_Screen Is Nothing Then
            Composites_Screen.Update_Current_Composite()
        End If

        '-- Notify any mixes screen current mix/RTM may have been edited
        If Not Mixes_Screen Is Nothing Then
            Mixes_Screen.Update_Current_Mix(False)
        End If

        '-- Finished
        Return "OK"

    End Function
    ''' <summary>
    ''' Registers a new water source from its first sample. It also adds a farm feed built from that
    ''' sample, so the water can be used like a feed.
    ''' </summary>
    Public Function Action__Create_WaterSource(firstSample As clsWaterSource_Sample) As String

        '-- Add samples to Farm object
        Farm.Add_WaterSource(New clsWaterSource(firstSample))

        '-- Add samples to DB
        FarmDB_Add_Replace_WaterSource_Sample(firstSample)

        '-- Transfer latest sample to feeds
        Dim NewF As New clsFeed(firstSample)
        NewF.LastEditedBy = My.Settings.UserID
        ' The feed's update date follows the sample date, not the current date.
        NewF.LastUpdateDate = firstSample.SampleDate
        Call Action__Transfer_Feed_To_Farm(NewF, Action_Caller.Water_Sources_Screen, True, True)

        '-- Update Cattle screen
        If Not IsNothing(Cattle_Screen) Then
            Cattle_Screen.WaterSource_Added()
        End If

        '-- Finished
        Return "OK"

    End Function
    ''' <summary>
    ''' Deletes the source, its samples and its matching farm feed, then clears it from any cattle
    ''' group and recipe screen using it.
    ''' </summary>
    Public Function Action__Delete_WaterSource(WS_Name As String) As String

        '-- Remove from farm obj 
        Farm.Delete_WaterSource(WS_Name)

        '-- Remove all samples from DB
        FarmDB_Delete_WaterSource(WS_Name)

        '-- Remove sample feed from feeds
        Call Action__Delete_Farm_Feed(WS_Name, "JALNENEX", "WATER", DefaultMillID, Action_Caller.Water_Sources_Screen, True)

        '-- Update cattle screen
        '-- Check/deselect any groups/cattle using the water source
        If Farm.Locations.Count > 0 Then
            Dim l As Integer
            For l = 0 To Farm.Locations.Count - 1
                If Farm.Locations(l).Cattle_Groups.Count > 0 Then
                    Dim g As Integer
                    For g = 0 To Farm.Locations(l).Cattle_Groups.Count - 1
                        If Farm.Locations(l).Cattle_Groups(g).WaterSource = WS_Name Then
                            ' Groups that used this source are switched to "None" with
                            ' water-source use turned off.
                            Farm.Locations(l).Cattle_Groups(g).WaterSource = "None"
                            Farm.Locations(l).Cattle_Groups(g).Use_WaterSource = False
                        End If
                    Next
                End If
            Next
        End If
        If Not IsNothing(Cattle_Screen) Then
            Cattle_Screen.Delete_Water_Source(WS_Name)
        End If

        '-- Notify any recipe screen(s) that some feed has been changed
        For Each Frm As Form In Application.OpenForms
            If TypeOf (Frm) Is frmRecipes Then
                Dim fRecip As frmRecipes = CType(Frm, frmRecipes)
                ' Recipe screens with no working cattle or no water source are skipped. Matching
                ' screens are set up again for the same location and cattle.
                If Not IsNothing(fRecip.workingC) Then
                    If Not IsNothing(fRecip.workingC.WaterSource) Then
                        If fRecip.workingC.WaterSource.Name = WS_Name Then
                            Dim locName As String = fRecip.LocationName
                            Dim cattName As String = fRecip.CattleName
                            fRecip.SetUp(locName, cattName)
                        End If
                    End If
                End If
                fRecip = Nothing
            End If
        Next

        '-- Finished
        Return "OK"

    End Function
    Public Function Action__Add_WaterSource_Sample(WS As clsWaterSource_Sample) As String

        '-- Add to farm object
        Farm.Add_WaterSource_Sample(WS)

        '-- Add to DB
        FarmDB_Add_Replace_WaterSource_Sample(WS)

        '-- Update feed record
        Dim FS As New clsFeed(Farm.Get_WaterSource_Latest_Sample(WS.Name))
        FS.LastEditedBy = My.Settings.UserID
        FS.LastUpdateDate = WS.SampleDate
        Call Action__Replace_Farm_Singleton_Feed(FS)

        '-- Notify feeds screen if open
        If Not IsNothing(Farm_Feeds_Screen) Then
            Farm_Feeds_Screen.Feed_Edited(FS.ID)
        End If

        '-- Notify any recipe screen(s) that some feed has been changed
        For Each Frm As Form In Application.OpenForms
            If TypeOf (Frm) Is frmRecipes Then
                Dim fRecip As frmRecipes = CType(Frm, frmRecipes)
                If Not IsNothing(fRecip.workingC) Then
                    ' Every recipe screen with working cattle hears of the feed change.
                    ' Cattle_Edited is sent only where the cattle use this source and have
                    ' water-source use on.
                    fRecip.Feed_Edited(FS.ID)
                    If Not IsNothing(fRecip.workingC.WaterSource) Then
                        If fRecip.workingC.WaterSource.Name = WS.Name Then
                            If fRecip.workingC.Use_WaterSource Then
                                Dim locName As String = fRecip.LocationName
                                Dim cattName As String = fRecip.CattleName
                                fRecip.Cattle_Edited(locName, cattName, "Water Source", Farm.WaterSources(WS.Name).Get_Latest_Sample)
                            End If
                        End If
                    End If
                End If
                fRecip = Nothing
            End If
        Next

        '-- Finished
        Return "OK"

    End Function

End Module

' Holds the recipe editing actions. Most of them load the stored recipe by name, or take one from
' the caller, and change its feed shares, notes, feed list or feed order. The result is written
' back through the FarmDB_ routines. Afterwards every open frmRecipes window whose working cattle
' group uses that recipe name is refreshed, and FeedPricingAnalysisForm is flagged for reset.
' Database errors are rethrown as ApplicationException carrying only the original message. The
' ration-amount edit runs the other way: it starts from the cattle group open on a recipe or robot
' feeding screen, then refreshes other recipe screens that share its recipe.
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Actions
#Region "Recipe Actions"
    ''' <summary>
    ''' Sets each feed's share of the recipe from the Amounts, read as dry-matter amounts
    ''' when DM_basis is True and as as-fed amounts otherwise. Returns whatever the chosen Compute
    ''' method returns.
    ''' </summary>
    Public Function Action__Edit_Recipe(ByVal RecipeName As String, ByVal Amounts As List(Of Single), Optional ByVal DM_basis As Boolean = True, Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As Single
        Dim recipe As clsRecipe = Nothing
        Dim g As Single = 0.0
        ' The recipe is rebuilt from the stored record, and all edits apply to this in-memory
        ' copy. Nothing reaches the database until FarmDB_Add_Replace_Recipe runs below.
        recipe = New clsRecipe(FarmDB_Get_Recipe(RecipeName), "")
        If recipe IsNot Nothing Then
            Dim newDMamts As New List(Of Single)(recipe.Get_DMamts(100))
            ' The branch decides how Amounts is read. Either way, the value the Compute call
            ' returns becomes this function's result.
            If DM_basis Then
                g = recipe.Compute_perDMs(Amounts)
            Else
                g = recipe.Compute_perDMs_from_AFs(Amounts)
            End If
            ' The editor and date are stamped before saving so the stored record carries them.
            ' Converting ToShortDateString back through CDate drops the time of day, so the stored
            ' date is at midnight.
            recipe.Formulator = My.Settings.UserID
            recipe.DateLastEdited = CDate(Now.ToShortDateString)
            ' Any failure during the save is rethrown as an ApplicationException with the same
            ' message. The original exception type and stack trace are not carried along.
            Try
                FarmDB_Add_Replace_Recipe(recipe)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            ' Only recipe screens whose working cattle group currently uses this recipe name are
            ' refreshed. Other open screens keep what they show. The add and remove actions pass
            ' True as the second argument to the same refresh call, where this one passes False.
            For Each fm As Form In Application.OpenForms
                If TypeOf (fm) Is frmRecipes Then
                    Dim rsf As frmRecipes = DirectCast(fm, frmRecipes)
                    If Not IsNothing(rsf.workingC) AndAlso rsf.workingC.RecipeName = RecipeName Then
                        rsf.Update_Recipes_Screen("", False)
                    End If
                    rsf = Nothing
                End If
            Next
            ' The pricing analysis is only flagged here, not recomputed. The form is skipped when
            ' the reference is Nothing.
            If FeedPricingAnalysisForm IsNot Nothing Then
                FeedPricingAnalysisForm.Reset_Needed = True
            End If
            Return g
        End If
    End Function
    ''' <summary>
    ''' Writes the notes straight through FarmDB_Update_Recipe_Notes without loading the whole
    ''' recipe, so Formulator and DateLastEdited stay as they were. Matching open recipe screens get
    ''' the new notes copied into their in-memory recipe instead of a full screen refresh.
    ''' </summary>
    Public Function Action__Edit_Recipe_Notes(ByVal RecipeName As String, ByVal Notes As String, Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As Single
        Try
            FarmDB_Update_Recipe_Notes(RecipeName, Notes)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        For Each fm As Form In Application.OpenForms
            If TypeOf (fm) Is frmRecipes Then
                Dim rsf As frmRecipes = DirectCast(fm, frmRecipes)
                If Not IsNothing(rsf.workingC) AndAlso rsf.workingC.RecipeName = RecipeName Then
                    ' Copying the notes into the screen's working recipe keeps what it shows in
                    ' step with the database without reloading it.
                    rsf.workingC.Ration.Recipe.Notes = Notes
                End If
                rsf = Nothing
            End If
        Next
    End Function
    ''' <summary>
    ''' Adds a feed or composite to the stored recipe at the given perDM share and saves it. Each
    ''' cattle group fed this recipe then gets a default optimizer constraint for the new feed, and
    ''' matching recipe screens and the pricing form are refreshed.
    ''' </summary>
    Public Function Action__Add_Recipe_Feed(ByVal RecipeName As String, ByVal Fd As Object, Optional ByVal perDM As Single = 0.0, Optional ByVal Index As Integer = -1, Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String
        Dim recipe As clsRecipe = Nothing
        ' fid stays an empty string when Fd is neither a clsFeed nor a clsComposite. In that case
        ' the constraints below are created for that empty ID.
        Dim fid As String = ""
        Dim s As String = ""
        recipe = New clsRecipe(FarmDB_Get_Recipe(RecipeName))
        If recipe Is Nothing Then
            Return "RECIPE NOT ON FARM"
        End If
        If TypeOf (Fd) Is clsFeed Then
            fid = DirectCast(Fd, clsFeed).ID
        ElseIf TypeOf (Fd) Is clsComposite Then
            fid = DirectCast(Fd, clsComposite).ID
        End If
        recipe.Add_Feed(Fd, perDM, 0, False)
        recipe.Formulator = My.Settings.UserID
        recipe.DateLastEdited = CDate(Now.ToShortDateString)
        Try
            FarmDB_Add_Replace_Recipe(recipe)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        ' This walks every location and cattle group. Location_Names(e) and Cattle_Names(c) are
        ' read at the same indices as Locations and Cattle_Groups, so those lists must line up.
        ' For example, three groups on this recipe across two locations give three constraints. A
        ' default is always written here, replacing any constraint already stored for that feed.
        If Farm.Locations.Count > 0 Then
            For e As Integer = 0 To Farm.Locations.Count - 1
                If Farm.Locations(e).Cattle_Groups.Count > 0 Then
                    For c As Integer = 0 To Farm.Locations(e).Cattle_Groups.Count - 1
                        If Farm.Locations(e).Cattle_Groups(c).Recipe = RecipeName Then
                            Dim lname As String = Farm.Location_Names(e)
                            s = Farm.Locations(e).Cattle_Names(c)
                            Dim fConstraintO As OptimizerFeedConstraint = Create_Default_Opt_Feed_Constraint(lname, s, fid)
                            Set_Opt_Feed_Constraint(lname, s, fConstraintO)
                        End If
                    Next
                End If
            Next
        End If
        ' True is passed to the refresh because the feed list itself changed.
        For Each fm As Form In Application.OpenForms
            If TypeOf (fm) Is frmRecipes Then
                Dim rsf As frmRecipes = DirectCast(fm, frmRecipes)
                If Not IsNothing(rsf.workingC) AndAlso rsf.workingC.RecipeName = RecipeName Then
                    rsf.Update_Recipes_Screen("", True)
                End If
                rsf = Nothing
            End If
        Next
        If FeedPricingAnalysisForm IsNot Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If
        Return "OK"
    End Function
    ''' <summary>
    ''' Removes one feed from the stored recipe, saves it, and refreshes matching screens. Optimizer
    ''' constraints for the removed feed are left as they are.
    ''' </summary>
    Public Function Action__Remove_Recipe_Feed(ByVal RecipeName As String, ByVal FeedID As String, Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String
        Dim recipe As New clsRecipe(FarmDB_Get_Recipe(RecipeName))
        Dim f As Object = Nothing
        Dim perDM As Single = 0.0
        If recipe Is Nothing Then
            Return "RECIPE NOT ON FARM"
        End If
        ' The recipe's Feeds collection is indexed by feed ID. Any entry that is not a clsFeed is
        ' treated as a clsComposite when copied.
        If TypeOf (recipe.Feeds(FeedID)) Is clsFeed Then
            f = New clsFeed(CType(recipe.Feeds(FeedID), clsFeed))
        Else
            f = New clsComposite(CType(recipe.Feeds(FeedID), clsComposite))
        End If
        ' The share is read while the feed is still in the recipe, before RemoveFeed takes it out.
        perDM = recipe.perDM(FeedID)
        recipe.RemoveFeed(FeedID)
        recipe.Formulator = My.Settings.UserID
        recipe.DateLastEdited = CDate(Now.ToShortDateString)
        Try
            FarmDB_Add_Replace_Recipe(recipe)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        For Each fm As Form In Application.OpenForms
            If TypeOf (fm) Is frmRecipes Then
                Dim rsf As frmRecipes = DirectCast(fm, frmRecipes)
                If Not IsNothing(rsf.workingC) AndAlso rsf.workingC.RecipeName = RecipeName Then
                    rsf.Update_Recipes_Screen("", True)
                End If
                rsf = Nothing
            End If
        Next
        If FeedPricingAnalysisForm IsNot Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If
        Return "OK"
    End Function
    ''' <summary>
    ''' Removes a list of feed IDs from one loaded copy of the recipe and saves once at the end.
    ''' </summary>
    Public Function Action__Remove_Unfed_Recipe_Feeds(ByVal RecipeName As String, ByVal FeedIDs As List(Of String), Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String
        Dim recipe As New clsRecipe(FarmDB_Get_Recipe(RecipeName), "")
        Dim FeedID As String
        If recipe Is Nothing Then
            Return "RECIPE NOT ON FARM"
        End If
        ' With an empty list nothing is saved and no screen is refreshed, but the pricing form is
        ' still flagged below.
        If FeedIDs.Count > 0 Then
            For n As Integer = 0 To FeedIDs.Count - 1
                FeedID = FeedIDs.Item(n)
                recipe.RemoveFeed(FeedID)
                ' The stamp is repeated on each pass with the same user and date, so the final
                ' values equal a single stamp.
                recipe.Formulator = My.Settings.UserID
                recipe.DateLastEdited = CDate(Now.ToShortDateString)
            Next
            Try
                FarmDB_Add_Replace_Recipe(recipe)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            For Each fm As Form In Application.OpenForms
                If TypeOf (fm) Is frmRecipes Then
                    Dim rsf As frmRecipes = DirectCast(fm, frmRecipes)
                    If Not IsNothing(rsf.workingC) AndAlso rsf.workingC.RecipeName = RecipeName Then
                        rsf.Update_Recipes_Screen("", True)
                    End If
                    rsf = Nothing
                End If
            Next
        End If
        If FeedPricingAnalysisForm IsNot Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If
        Return "OK"
    End Function
    ''' <summary>
    ''' Overwrites the stored recipe with newRecipe under the same name. Before that, cattle groups
    ''' fed the recipe get optimizer constraints for any feeds that only the new version contains.
    ''' Open recipe screens are then told the recipe changed.
    ''' </summary>
    Public Function Action__Replace_Recipe_With_Different_Version(ByVal RecipeName As String, ByVal newRecipe As clsRecipe, ByVal LName As String, ByVal CName As String, Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String
        Dim recipe As New clsRecipe(FarmDB_Get_Recipe(RecipeName))
        Dim llist As New List(Of String), clist As New List(Of String)
        Dim fname As String = ""
        Dim old_feeds As New List(Of String), new_feeds As New List(Of String)
        Dim dnh As Boolean
        Dim L As String, C As String
        Dim opt_fc As OptimizerFeedConstraint

        ' Forcing the name makes the save below replace the stored recipe rather than add a second
        ' one.
        If newRecipe.Name <> RecipeName Then newRecipe.Name = RecipeName
        ' llist and clist are filled in step, one entry per cattle group fed this recipe. The same
        ' index in each names one location and group pair.
        If Farm.Locations.Count > 0 Then
            For n As Integer = 0 To Farm.Locations.Count - 1
                If Farm.Locations(n).Cattle_Groups.Count > 0 Then
                    For cg As Integer = 0 To Farm.Locations(n).Cattle_Groups.Count - 1
                        If Farm.Locations(n).Cattle_Groups(cg).Recipe = RecipeName Then
                            llist.Add(Farm.Locations(n).Name)
                            clist.Add(Farm.Locations(n).Cattle_Groups(cg).Name)
                        End If
                    Next
                End If
            Next
        End If
        '***************************** Update PEN CONSTRAINTS ***************************
        fname = ""
        old_feeds.Clear()
        new_feeds.Clear()
        If recipe IsNot Nothing Then
            If recipe.Feeds.Count > 0 Then
                For n As Integer = 0 To recipe.Feeds.Count - 1
                    old_feeds.Add(recipe.FeedID(n))
                Next
            End If
        End If
        If newRecipe IsNot Nothing Then
            If newRecipe.Feeds.Count > 0 Then
                For n As Integer = 0 To newRecipe.Feeds.Count - 1
                    new_feeds.Add(newRecipe.FeedID(n))
                Next
            End If
        End If
        ' Each list is checked against the other by nested loops. For example, old {A,B,C} and new
        ' {B,C,D} give RemovedFeeds {A} and addededs {D}. If the new recipe has no feeds, both
        ' result lists stay empty.
        Dim RemovedFeeds As New List(Of String), addededs As New List(Of String)
        If new_feeds.Count > 0 Then
            For n As Integer = 0 To old_feeds.Count - 1
                dnh = False
                For r As Integer = 0 To new_feeds.Count - 1
                    If new_feeds(r) = old_feeds(n) Then dnh = True : Exit For
                Next
                If dnh = False Then
                    RemovedFeeds.Add(old_feeds(n))
                End If
            Next
            For r As Integer = 0 To new_feeds.Count - 1
                dnh = False
                For n As Integer = 0 To old_feeds.Count - 1
                    If old_feeds(n) = new_feeds(r) Then dnh = True : Exit For
                Next
                If dnh = False Then
                    addededs.Add(new_feeds(r))
                End If
            Next
        End If
        ' For each location and group pair and each added feed, a stored constraint is reused when
        ' one exists. Otherwise a default is created. Either way, the constraint is set again.
        If addededs.Count > 0 AndAlso llist.Count > 0 Then
            For s_l As Integer = 0 To llist.Count - 1
                L = llist(s_l)
                C = clist(s_l)
                For rfcnt As Integer = 0 To addededs.Count - 1
                    fname = addededs(rfcnt)
                    opt_fc = FarmDB_Get_Optimizer_Feed_Constraint(L, C, fname)
                    ' A FeedID of Nothing on the fetched constraint is taken to mean no constraint
                    ' is stored for that pair and feed.
                    If IsNothing(opt_fc.FeedID) Then
                        opt_fc = Create_Default_Opt_Feed_Constraint(L, C, fname)
                    End If
                    Set_Opt_Feed_Constraint(L, C, opt_fc)
                Next
            Next
        End If

        Try
            ' The recipe is saved only after the constraints for new feeds are in place.
            FarmDB_Add_Replace_Recipe(newRecipe)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        For Each fm As Form In Application.OpenForms
            If TypeOf (fm) Is frmRecipes Then
                Dim rsf As frmRecipes = DirectCast(fm, frmRecipes)
                ' A screen showing this recipe gets Recipe_Edited only when Cattle_In_Use(LName,
                ' CName) returns False for it. LName and CName are used nowhere else in this
                ' method.
                If Not IsNothing(rsf.workingC) AndAlso rsf.workingC.RecipeName = RecipeName And rsf.Cattle_In_Use(LName, CName) = False Then
                    rsf.Recipe_Edited()
                End If
                rsf = Nothing
            End If
        Next
        If FeedPricingAnalysisForm IsNot Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If
        Return "OK"
    End Function
    ''' <summary>
    ''' Changes one feed amount in the ration of the cattle group open on any recipe or robot
    ''' feeding screen. The new amount is read on a DM or as-fed basis. The group's TotalDMFed is
    ''' pushed into Farm, and both the cattle and the recipe are saved. Other recipe screens sharing
    ''' that recipe are refreshed afterwards.
    ''' </summary>
    Public Function Action__Edit_Ration_Amount(ByVal LName As String, ByVal CName As String, ByVal org_TotalDMFed As Single, ByVal Fd_ID As String, ByVal org_Fd_Amt As Single, ByVal new_Fd_Amt As Single, ByVal DM_Basis As Boolean, Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True, Optional ByVal Update_Cattle As Boolean = True) As String
        Dim DNH As Boolean = False, org_rname As String = ""

        For Each fm As Form In Application.OpenForms
            If TypeOf (fm) Is frmRecipes Then
                Dim recipe_screenf As frmRecipes = DirectCast(fm, frmRecipes)
                If Not IsNothing(recipe_screenf.workingC) Then
                    If recipe_screenf.workingC.Cattle_Match(LName, CName) Then
                        ' When Update_Cattle is False the amount is not edited. The cattle and
                        ' recipe are still saved and re-evaluated below.
                        If Update_Cattle = True Then
                            If DM_Basis = True Then
                                recipe_screenf.workingC.Edit_Ration_Feed_DM_Amount(Fd_ID, org_Fd_Amt, new_Fd_Amt, My.Settings.UserID)
                            Else
                                recipe_screenf.workingC.Edit_Ration_Feed_AF_Amount(Fd_ID, org_Fd_Amt, new_Fd_Amt, My.Settings.UserID)
                            End If
                            ' TotalDMFed is copied from the screen's working group, since the
                            ' amount edit above may have changed it.
                            Farm.Edit_Cattle_Group(LName, CName, "TotalDMFed", recipe_screenf.workingC.TotalDMFed)

                        End If
                        Try
                            FarmDB_Edit_Cattle(LName, CName)
                        Catch ex As Exception
                            Throw New ApplicationException(ex.Message)
                        End Try
                        With recipe_screenf.workingC.Ration.Recipe
                            .DateLastEdited = CDate(Now.ToShortDateString)
                            .Formulator = My.Settings.UserName
                            Dim Feeds_Order As New List(Of String)
                            ' The feeding sheet's feed order is read before the recipe is replaced
                            ' and written back after it. This keeps the order across the replace.
                            FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(recipe_screenf.workingC.Ration.Recipe.Name, Feeds_Order)
                            Try
                                FarmDB_Add_Replace_Recipe(recipe_screenf.workingC.Ration.Recipe)
                            Catch ex As Exception
                                Throw New ApplicationException(ex.Message)
                            End Try
                            FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(recipe_screenf.workingC.Ration.Recipe.Name, Feeds_Order)
                        End With
                        ' Evaluate recomputes the working group after the edit. Only the recipe
                        ' screen also redraws the edited feed's grid row.
                        recipe_screenf.workingC.Evaluate()
                        recipe_screenf.Update_Feed_On_Grid(Fd_ID)
                        ' The recipe name is kept for the second pass, which refreshes other
                        ' screens using the same recipe.
                        org_rname = recipe_screenf.workingC.Ration.Recipe.Name
                        DNH = True
                    End If
                    recipe_screenf = Nothing
                End If
            ElseIf TypeOf (fm) Is frmRobot_Feeding Then
                Dim recipe_screenf As frmRobot_Feeding = DirectCast(fm, frmRobot_Feeding)
                If Not IsNothing(recipe_screenf.workingC) Then
                    If recipe_screenf.workingC.Cattle_Match(LName, CName) Then
                        If Update_Cattle = True Then
                            If DM_Basis = True Then
                                recipe_screenf.workingC.Edit_Ration_Feed_DM_Amount(Fd_ID, org_Fd_Amt, new_Fd_Amt, My.Settings.UserID)
                            Else
                                recipe_screenf.workingC.Edit_Ration_Feed_AF_Amount(Fd_ID, org_Fd_Amt, new_Fd_Amt, My.Settings.UserID)
                            End If
                            Farm.Edit_Cattle_Group(LName, CName, "TotalDMFed", recipe_screenf.workingC.TotalDMFed)
                        End If
                        Try
                            FarmDB_Edit_Cattle(LName, CName)
                        Catch ex As Exception
                            Throw New ApplicationException(ex.Message)
                        End Try
                        With recipe_screenf.workingC.Ration.Recipe
                            .DateLastEdited = CDate(Now.ToShortDateString)
                            .Formulator = My.Settings.UserName
                            Dim Feeds_Order As New List(Of String)
                            FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(recipe_screenf.workingC.Ration.Recipe.Name, Feeds_Order)
                            Try
                                FarmDB_Add_Replace_Recipe(recipe_screenf.workingC.Ration.Recipe)
                            Catch ex As Exception
                                Throw New ApplicationException(ex.Message)
                            End Try
                            FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(recipe_screenf.workingC.Ration.Recipe.Name, Feeds_Order)
                        End With
                        recipe_screenf.workingC.Evaluate()
                        org_rname = recipe_screenf.workingC.Ration.Recipe.Name
                        DNH = True
                    End If
                    recipe_screenf = Nothing
                End If
            End If
        Next
        ' The second pass runs only if some screen matched. It fully refreshes recipe screens that
        ' show a different cattle group on the same recipe. The matching screen is skipped because
        ' it was already updated in place.
        If DNH = True Then
            For Each fm As Form In Application.OpenForms
                If TypeOf (fm) Is frmRecipes Then
                    Dim recipe_screenf As frmRecipes = DirectCast(fm, frmRecipes)
                    If Not IsNothing(recipe_screenf.workingC) Then
                        If Not recipe_screenf.workingC.Cattle_Match(LName, CName) Then
                            If recipe_screenf.workingC.RecipeName = org_rname Then
                                recipe_screenf.Update_Recipes_Screen()
                            End If
                        End If
                        recipe_screenf = Nothing
                    End If
                End If
            Next
        End If
        If FeedPricingAnalysisForm IsNot Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If
        Return "OK"

    End Function
    ''' <summary>
    ''' Moves a feed one place earlier in the recipe's stored order and refreshes matching screens.
    ''' The recipe is not reloaded or stamped, and the pricing form is not flagged. With zero or one
    ''' feed, the localized "N/A" string is returned and nothing is written.
    ''' </summary>
    Public Function Action__Move_Recipe_Feed_Up(ByVal RecipeName As String, ByVal curFeedIDs As List(Of String), ByVal FeedID As String, Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String
        If curFeedIDs.Count <= 1 Then Return mod_RegionalSettingsCode.RM.GetString("N/A")
        ' The caller's list is copied so that reordering does not change it.
        Dim newfeedorder As New List(Of String), feedindices As New List(Of Integer), indx As Integer = -1
        For n As Integer = 0 To curFeedIDs.Count - 1
            newfeedorder.Add(curFeedIDs.Item(n))
        Next
        indx = newfeedorder.IndexOf(FeedID)
        ' For example, [A,B,C] with C gives index 2, and C is reinserted at 1 to make [A,C,B]. The
        ' first feed stays put, but the order is still written.
        If indx > 0 Then
            newfeedorder.RemoveAt(indx)
            newfeedorder.Insert(indx - 1, FeedID)
        End If
        ' The indices are simply 0 to Count-1, so each feed's new position equals its place in
        ' newfeedorder.
        For n As Integer = 0 To newfeedorder.Count - 1
            feedindices.Add(n)
        Next
        Try
            FarmDB_Change_Recipe_Feed_Indices(RecipeName, newfeedorder, feedindices)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        For Each fm As Form In Application.OpenForms
            If TypeOf (fm) Is frmRecipes Then
                Dim rsf As frmRecipes = DirectCast(fm, frmRecipes)
                If Not IsNothing(rsf.workingC) AndAlso rsf.workingC.RecipeName = RecipeName Then
                    rsf.Update_Recipes_Screen("", False)
                End If
                rsf = Nothing
            End If
        Next
        Return "OK"
    End Function
    ''' <summary>
    ''' Mirrors the move-up action, shifting a feed one place later. With zero or one feed, the
    ''' localized "N/A" string is returned.
    ''' </summary>
    Public Function Action__Move_Recipe_Feed_Down(ByVal RecipeName As String, ByVal curFeedIDs As List(Of String), ByVal FeedID As String, Optional ByVal Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional ByVal Create_Undo_Action As Boolean = True) As String
        If curFeedIDs.Count <= 1 Then Return mod_RegionalSettingsCode.RM.GetString("N/A")
        Dim newfeedorder As New List(Of String), feedindices As New List(Of Integer), indx As Integer = -1
        For n As Integer = 0 To curFeedIDs.Count - 1
            newfeedorder.Add(curFeedIDs.Item(n))
        Next
        indx = newfeedorder.IndexOf(FeedID)
        ' For example, [A,B,C] with A gives index 0, and A is reinserted at 1 to make [B,A,C]. The
        ' last feed stays put, but the order is still written.
        If indx < newfeedorder.Count - 1 Then
            newfeedorder.RemoveAt(indx)
            newfeedorder.Insert(indx + 1, FeedID)
        End If
        For n As Integer = 0 To newfeedorder.Count - 1
            feedindices.Add(n)
        Next
        Try
            ' The full order is rewritten in one call instead of swapping two entries.
            FarmDB_Change_Recipe_Feed_Indices(RecipeName, newfeedorder, feedindices)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        For Each fm As Form In Application.OpenForms
            If TypeOf (fm) Is frmRecipes Then
                Dim rsf As frmRecipes = DirectCast(fm, frmRecipes)
                If Not IsNothing(rsf.workingC) AndAlso rsf.workingC.RecipeName = RecipeName Then
                    rsf.Update_Recipes_Screen("", False)
                End If
                rsf = Nothing
            End If
        Next
        Return "OK"
    End Function
#End Region

End Module

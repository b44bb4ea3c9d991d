' Runs the user-level actions on farm feeds and composites: delete, copy, edit a field, give a
' composite a fixed price, replace a singleton feed, rename, and send a feed to a feedbank file.
' Most actions work in the same order. They change the in-memory Farm object first, then write the
' database through the FarmDB_ routines, then refresh whichever shared screens (recipes forms,
' farm feeds, composites, mixes, FarmTree) are open and mark the pricing analysis form for a
' rebuild. Actions also call each other. An edit of FeedName goes on to Action__Rename_Farm_Feed,
' and a replacement with a changed price goes back through Action__Edit_Feed.
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.LanguageClass
Imports JALNENEX.Cattle.Professional.LanguageClass
Imports System.Data.OleDb
Imports MathNet.Numerics
Imports JALNENEX.SharedFunctions
Imports DevComponents.DotNetBar
Imports JalnenexHerdHealthCattleModel

Partial Module mod_Actions

#Region "Actions - General"

#Region "Feed bank and Farm feeds Arrangement Actions"


    ''' <summary>
    ''' For each ID, the full feed or composite record is loaded from the database before anything
    ''' is deleted, because that record is needed both for the database delete and for the Fd passed
    ''' to FarmTree. Every ID must still exist in Farm. An empty list does nothing and refreshes no
    ''' screen.
    ''' </summary>
    Public Sub Action__Delete_Unused_Farm_Feeds(ByVal FeedIDs As List(Of String))
        Dim strID As String

        Dim Fd As New Fd
        Dim objFeed As Object = Nothing

        If FeedIDs.Count > 0 Then
            For i As Integer = 0 To FeedIDs.Count - 1
                strID = FeedIDs(i)

                ' Farm(strID) is read here, before Farm.Delete_Feed removes it, to choose between
                ' the singleton and composite loaders.
                If Not Farm(strID).IsComposite Then
                    objFeed = New clsFeed(FarmDB_Get_Singleton_Feed(Farm(strID)))
                Else
                    objFeed = New clsComposite(FarmDB_Get_Composite(Farm(strID)))
                End If

                ' objFeed is always one of the two types built just above. Only one branch runs,
                ' and it copies the stored fields into a fresh Fd so the tree can find and remove
                ' the matching node.
                If TypeOf objFeed Is clsFeed Then

                    Fd = New Fd(CType(objFeed, clsFeed).ID)
                    With CType(objFeed, clsFeed)
                        Fd.FeedType = .FeedType
                        Fd.IsComposite = False
                        Fd.WorkingPrice = .WorkingPrice
                        Fd.IWP = .IndependentWorkingPrice
                        Fd.Unlockable = .Unlockable
                        Fd.LastUpdateDate = .LastUpdateDate
                        Fd.LastEditedBy = .LastEditedBy
                        Fd.Price_LastUpdateDate = .Price_LastUpdateDate
                        Fd.PWD = .Password
                        Fd.Notes = .Notes
                    End With

                ElseIf TypeOf objFeed Is clsComposite Then

                    Fd = New Fd(CType(objFeed, clsComposite).ID)
                    With CType(objFeed, clsComposite)
                        ' Composites get the literal FeedType "Composite" instead of a type read
                        ' from the record.
                        Fd.FeedType = "Composite"
                        Fd.IsComposite = True
                        Fd.WorkingPrice = .WorkingPrice
                        Fd.IWP = .IndependentWorkingPrice
                        Fd.Unlockable = .Unlockable
                        Fd.LastUpdateDate = .LastUpdateDate
                        Fd.LastEditedBy = .LastEditedBy
                        Fd.Price_LastUpdateDate = .Price_LastUpdateDate
                        Fd.PWD = .Password
                        Fd.Notes = .Notes
                    End With

                End If

                ' Failures are rethrown as ApplicationException with only the message. An
                ' exception stops the loop, so IDs earlier in the list stay deleted, later ones
                ' are untouched, and none of the screen refreshes below run.
                Try
                    Farm.Delete_Feed(strID)
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try

                Try
                    FarmDB_Delete_FarmFeed(objFeed)
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try

                If Not IsNothing(FarmTree) Then
                    FarmTree.Remove_Feed(Fd)
                End If
            Next

            ' Screens are refreshed once after the whole list is processed, not once per feed.
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then
                    CType(frm, frmRecipes).SetUp()
                End If
            Next

            If Not Farm_Feeds_Screen Is Nothing Then
                Farm_Feeds_Screen.SetUp()
            End If

            If Not Composites_Screen Is Nothing Then
                Composites_Screen.SetUp()
            End If

            If Not Mixes_Screen Is Nothing Then
                Mixes_Screen.SetUp()
            End If

            If Not FeedPricingAnalysisForm Is Nothing Then
                FeedPricingAnalysisForm.Reset_Needed = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds both IDs from their four parts with GetFeedID, copies the feed in Farm and then in
    ''' the database, and announces the new feed to the open screens. Returns "OK" on success;
    ''' errors surface as ApplicationException.
    ''' </summary>
    Public Function Action__Copy_Farm_Feed(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
                                           ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, _
                                               ByVal Caller As Action_Caller, Optional ByVal Create_Undo_Action As Boolean = True) As String


        Dim ID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
        ' newID is later used to look up the copy in Farm for FarmTree. That lookup succeeds only
        ' if Farm.Copy_Feed stores the copy under the same ID that GetFeedID builds from the new
        ' parts.
        Dim newID As String = GetFeedID(newName, newSource, newSourceID, newMill_ID)

        Try
            Farm.Copy_Feed(Farm(ID), newName, newSource, newSourceID, newMill_ID)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            ' The database copy starts from the source's stored record, found through Farm(ID), so
            ' the source must still be in Farm at this point.
            FarmDB_Copy_Feed(FarmDB_Get_Feed(Farm(ID)), newName, newSource, newSourceID, newMill_ID)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then CType(frm, frmRecipes).Feed_Added(newName, newSource, newSourceID, newMill_ID)
        Next

        If Not Farm_Feeds_Screen Is Nothing Then
            Farm_Feeds_Screen.Feed_Added("Farm", newID)
        End If
        If Not Feed_CT Is Nothing Then Feed_CT.SetUp_Available_Feeds_Grid()
        If Not IsNothing(FarmTree) Then FarmTree.Add_Feed(Farm(newID))


        If Not FeedPricingAnalysisForm Is Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' Applies one field change (VarName) to memory, to the feed's database row and to the
    ''' composite copies of the feed. It then refreshes screens and does extra work for renames,
    ''' price changes and IWP changes.
    ''' </summary>
    Public Function Action__Edit_Farm_Feed(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
                                               ByVal VarName As String, ByVal orgValue As Object, ByVal newValue As Object, _
                                               ByVal Caller As Action_Caller, _
                                               Optional ByVal Create_Undo_Action As Boolean = True, Optional ByVal Update_Recipes_Screen As Boolean = True) As String


        Dim ID As String = GetFeedID(Name, Source, SourceID, Mill_ID)

        Farm.Edit_Feed(ID, VarName, newValue)

        ' This call sits outside the Try, so its exceptions reach the caller unwrapped.
        FarmDB_Edit_Singleton_Feed(Name, Source, SourceID, Mill_ID, VarName, newValue)
        Try
            ' The edit screen uses the routine's default final argument. Every other caller passes
            ' True.
            If Caller = Action_Caller.Edit_Feed_Screen Then
                FarmDB_Edit_Multiple_Composite_Singleton_Feeds(Name, Source, SourceID, Mill_ID, VarName, newValue)
            Else
                FarmDB_Edit_Multiple_Composite_Singleton_Feeds(Name, Source, SourceID, Mill_ID, VarName, newValue, True)
            End If

        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try


        ' Bulk unlocking skips all screen refreshes here; the field-specific branches below still
        ' run.
        If Caller <> Action_Caller.Unlock_All_Feeds_Screen Then

            If Caller <> Action_Caller.Edit_Feed_Screen Then
                If Not Farm_Feeds_Screen Is Nothing Then Farm_Feeds_Screen.Feed_Edited(ID)
            End If
            If Not Composites_Screen Is Nothing Then Composites_Screen.Update_Current_Composite()
            If Not Mixes_Screen Is Nothing Then
                ' When the mixes screen made the edit, a WorkingPrice change triggers no mix
                ' update at all. Other fields get Update_Current_Mix(False). Any other caller gets
                ' the full Update_Current_Mix().
                If Caller <> Action_Caller.Mixes_Screen Then
                    Mixes_Screen.Update_Current_Mix()
                ElseIf VarName <> "WorkingPrice" Then
                    Mixes_Screen.Update_Current_Mix(False)
                End If
            End If

            If Not FeedPricingAnalysisForm Is Nothing Then
                FeedPricingAnalysisForm.Reset_Needed = True
            End If


        End If

        ' Farm.Edit_Feed and the database have already received the FeedName value above. The
        ' rename action then rebuilds the ID with the same Source, SourceID and Mill_ID.
        If VarName = "FeedName" Then

            Action__Rename_Farm_Feed(Name, Source, SourceID, Mill_ID, CType(newValue, String), Source, SourceID, Mill_ID, Caller)

        ElseIf VarName = "WorkingPrice" Then
            ' The price branch runs for every caller, including the bulk unlock screen.
            If My.Settings.Auto_Update_Opt_Feed_Costs = True Then
                FarmDB_Update_All_OptimizerFeedConstraint_Costs(ID, newValue)
            End If

            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then
                    With CType(frm, frmRecipes).workingC
                        If Not IsNothing(.Ration.Recipe) Then
                            ' Only recipes forms with a loaded recipe get the new price. The
                            ' recipes screen itself is refreshed only when Update_Recipes_Screen
                            ' is True.
                            .Edit_Feed_Working_Price(ID, newValue, My.Settings.Auto_Update_Opt_Feed_Costs)
                            If Update_Recipes_Screen Then
                                CType(frm, frmRecipes).Feed_Working_Price_IWP_Edited(ID)
                            End If
                        End If
                    End With
                ElseIf TypeOf frm Is frmFeedPricingAnalysis Then
                    CType(frm, frmFeedPricingAnalysis).Reset_Needed = True
                End If
            Next

        ElseIf VarName = "IndependentWorkingPrice" Then
            If My.Settings.Auto_Update_Opt_Feed_Costs = True Then


                ' newValue is the IWP flag, not a price, so the optimizer costs use the
                ' composite's WorkingPrice read back from the database after the edit above.
                ' Farm(ID) must be a composite here.
                Dim WP As Single = FarmDB_Get_Composite(Farm(ID)).WorkingPrice
                FarmDB_Update_All_OptimizerFeedConstraint_Costs(ID, WP)
            End If

            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then
                    With CType(frm, frmRecipes).workingC
                        If Not IsNothing(.Ration.Recipe) Then
                            .Edit_Composite_IWP(ID, newValue, My.Settings.Auto_Update_Opt_Feed_Costs)
                            If Update_Recipes_Screen Then
                                CType(frm, frmRecipes).Feed_Working_Price_IWP_Edited(ID)
                            End If
                        End If
                    End With
                ElseIf TypeOf frm Is frmFeedPricingAnalysis Then
                    CType(frm, frmFeedPricingAnalysis).Reset_Needed = True
                End If
            Next

        ElseIf Caller <> Action_Caller.Unlock_All_Feeds_Screen Then
            ' For any other field, only recipes whose recipe contains this feed are refreshed.
            ' Unlike the price branches, workingC is checked for Nothing first.
            For Each frm As Form In Application.OpenForms

                If TypeOf frm Is frmRecipes Then
                    If Not IsNothing(CType(frm, frmRecipes).workingC) Then
                        With CType(frm, frmRecipes).workingC
                            If Not IsNothing(.Ration.Recipe) AndAlso .Ration.Recipe.ContainsFeed(ID) Then
                                If Update_Recipes_Screen Then
                                    CType(frm, frmRecipes).Feed_Edited(Name, Source, SourceID, Mill_ID)
                                End If
                            End If
                        End With
                    End If
                ElseIf TypeOf frm Is frmFeedPricingAnalysis Then
                    CType(frm, frmFeedPricingAnalysis).Reset_Needed = True
                End If
            Next

        End If

        ' When the tree started the edit, it is not notified again.
        If Not IsNothing(FarmTree) AndAlso Caller <> Action_Caller.Tree Then
            FarmTree.Farm_Object_Edited(, , ID)
        End If


        Return "OK"

    End Function

    ''' <summary>
    ''' Callers must pass the composite's Name, Source, SourceID and Mill_ID. The routine writes
    ''' both the composite row and its composite singleton copies, then updates optimizer costs,
    ''' open mixes and composites, and recipes.
    ''' </summary>
    Public Function Action__Set_Farm_Composite_Price_and_IWP(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
                                               ByVal newWP As Single, ByVal Caller As Action_Caller, _
                                               Optional ByVal Create_Undo_Action As Boolean = True) As String

        'This procedure basically carries out the actions of giving a composite a price by setting
        'its IWP = TRUE and adjusting the WP so that it is equivalent to the given price

        Dim CompID As String = GetFeedID(Name, Source, SourceID, Mill_ID)

        Try
            ' IndependentWorkingPrice is set before WorkingPrice. The second write then stores a
            ' price for a composite already flagged as independently priced.
            FarmDB_Edit_Singleton_Feed(Name, Source, SourceID, Mill_ID, "IndependentWorkingPrice", True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Edit_Singleton_Feed(Name, Source, SourceID, Mill_ID, "WorkingPrice", newWP)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            ' Both composite-copy writes pass True as the final argument, the same as
            ' non-edit-screen callers in Action__Edit_Farm_Feed.
            FarmDB_Edit_Multiple_Composite_Singleton_Feeds(Name, Source, SourceID, Mill_ID, "IndependentWorkingPrice", True, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Edit_Multiple_Composite_Singleton_Feeds(Name, Source, SourceID, Mill_ID, "WorkingPrice", newWP, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        ' The optimizer constraint costs take newWP directly, because the composite's price was
        ' just set to it.
        If My.Settings.Auto_Update_Opt_Feed_Costs = True Then
            FarmDB_Update_All_OptimizerFeedConstraint_Costs(CompID, newWP)
        End If

        If Not Composites_Screen Is Nothing Then Composites_Screen.Update_Current_Composite()
        If Not Mixes_Screen Is Nothing Then Mixes_Screen.Update_Current_Mix(False)

        If Not FeedPricingAnalysisForm Is Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If


        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                With CType(frm, frmRecipes).workingC
                    If Not IsNothing(.Ration.Recipe) Then
                        ' Each recipes form with a loaded recipe receives the composite ID and the
                        ' new price. The auto-update setting tells it whether optimizer costs
                        ' follow.
                        .Set_Composite_Working_Price_and_IWP(CompID, newWP, _
                                                             My.Settings.Auto_Update_Opt_Feed_Costs _
                                                             )
                    End If
                End With
            End If
        Next

        If Not IsNothing(FarmTree) Then
            FarmTree.Farm_Object_Edited(, , CompID)
        End If

    End Function

    ''' <summary>
    ''' Dispatches on the location string. "Farm" must match exactly. Any location containing
    ''' ".jalnenex_feedbank" is a feedbank transfer with Overwrite True and no undo action. Any
    ''' other string does nothing. "OK" is returned in all cases; the transfer's own result,
    ''' including "CANCEL", is not passed on.
    ''' </summary>
    Public Function Action__Replace_Singleton_Feed(ByVal FeedLocation As String, ByVal newFd As clsFeed) As String

        If FeedLocation = "Farm" Then
            Action__Replace_Farm_Singleton_Feed(newFd)
        ElseIf FeedLocation.Contains(".jalnenex_feedbank") Then
            Action__Transfer_Feed_To_Feedbank(FeedLocation, newFd, Action_Caller.Edit_Feed_Screen, True, False)
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' newFd is expected to have the same ID as an existing farm feed, because Farm(ID) is read for
    ''' the old price before anything changes.
    ''' </summary>
    Public Function Action__Replace_Farm_Singleton_Feed(ByVal newFd As clsFeed) As String

        '1. Replace the matching feed on the farm with this new feed (newFd)
        '2. Update each composite containing it ...
        '   a) Remove Feed and create a new feed for composite with newFd's information ... this new
        '       feed automatically becomes the singleton feed on the farm
        '   b) Redirect the composite containing this singleton feed to this newFd instead of the old one

        Dim ID As String = newFd.ID

        Dim Name As String = newFd.Name
        Dim Source As String = newFd.Source
        Dim SourceID As String = newFd.SourceID
        Dim Mill_ID As String = newFd.Mill_ID

        ' The old price is captured before Farm.Add_Feed. For example, orgWP 200 and newWP 210 set
        ' price_changed to True. Equal values skip the whole price block below.
        Dim orgWP As Single = Farm(ID).WorkingPrice
        Dim newWP As Single = newFd.WorkingPrice


        Dim price_changed As Boolean
        ' The prices are compared as exact Single values, so any difference at all counts as a
        ' change.
        If newWP <> orgWP Then price_changed = True Else price_changed = False

        'Create a new fd based on newFd and add it to farm
        Dim new_singleton As New Fd(newFd.ID)
        With newFd
            new_singleton.FeedType = .FeedType
            new_singleton.IsComposite = False
            new_singleton.WorkingPrice = newWP
            new_singleton.IWP = .IndependentWorkingPrice
            new_singleton.Unlockable = .Unlockable
            new_singleton.LastUpdateDate = .LastUpdateDate
            new_singleton.LastEditedBy = .LastEditedBy
            new_singleton.Price_LastUpdateDate = .Price_LastUpdateDate
            new_singleton.PWD = .Password
            new_singleton.Notes = .Notes
            new_singleton.Purchased = .Purchased
        End With
        Farm.Add_Feed(new_singleton)

        'Database:  Replace this singleton feed and add to FarmFeeds(FarmID)
        FarmDB_Add_FarmFeed(newFd)
        ' The feed is added to the farm's feed table first. Then the composite copies that point
        ' at this singleton are redirected to newFd.
        FarmDB_Replace_CompositeSingletonFeed(newFd)

        If Not Composites_Screen Is Nothing Then Composites_Screen.Update_Current_Composite()
        If Not Mixes_Screen Is Nothing Then Mixes_Screen.Update_Current_Mix(False)

        If Not FeedPricingAnalysisForm Is Nothing Then
            FeedPricingAnalysisForm.Reset_Needed = True
        End If

        ' The price change is sent again through the general Action__Edit_Feed. It uses the
        ' display field name "Working Price" and values converted by DisplayPerTon, with Code as
        ' the caller, so composites containing the feed also adjust.
        If price_changed = True Then
            'force any compositee containing this farm feed
            'to also adjust to this new price before saving the feed

            Action__Edit_Feed("Farm", Name, Source, SourceID, Mill_ID, "Working Price", DisplayPerTon(orgWP), _
                                   DisplayPerTon(newWP), Action_Caller.Code, , True)

            If My.Settings.Auto_Update_Opt_Feed_Costs = True Then
                'Database:  Update corrsponding Optimizer Feed constraints
                FarmDB_Update_All_OptimizerFeedConstraint_Costs(ID, newWP)
            End If

            ' Recipes forms get the raw newWP, not the DisplayPerTon value passed above.
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then
                    With CType(frm, frmRecipes).workingC
                        If Not IsNothing(.Ration.Recipe) Then
                            .Edit_Feed_Working_Price(ID, newWP, My.Settings.Auto_Update_Opt_Feed_Costs)
                        End If
                    End With
                End If
            Next

        End If

        ' The farm feeds screen and recipes are refreshed whether or not the price changed. Only
        ' recipes that contain the feed are told about the edit.
        If Not Farm_Feeds_Screen Is Nothing Then Farm_Feeds_Screen.Feed_Edited(ID)

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                With CType(frm, frmRecipes).workingC
                    If Not IsNothing(.Ration.Recipe) Then
                        If .Ration.Recipe.ContainsFeed(ID) Then
                            CType(frm, frmRecipes).Feed_Edited(Name, Source, SourceID, Mill_ID)
                        End If
                    End If
                End With
            End If
        Next

        If Not IsNothing(FarmTree) Then
            FarmTree.Farm_Object_Edited(, , ID)
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' Renames the feed in Farm, then in the database, then, unless the bulk unlock screen is the
    ''' caller, in the farm feeds screen, the feed grid, recipes forms and feedbank managers. The
    ''' tree is renamed in every case.
    ''' </summary>
    Public Function Action__Rename_Farm_Feed(ByVal curName As String, ByVal curSource As String, ByVal curSourceID As String, ByVal curMill_ID As String, _
                                             ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, _
                                             ByVal Caller As Action_Caller, _
                                             Optional ByVal Create_Undo_Action As Boolean = True, Optional ByVal Update_User_Date As Boolean = True) As String

        ' Only the new name is cleaned, and before newID is built, so "Corn-Silage" becomes
        ' "Corn_Silage" in both the ID and the database. Hyphens in the other three parts are
        ' kept.
        newName = newName.Replace("-", "_") 'Replace invalid name characters


        Dim ID As String = GetFeedID(curName, curSource, curSourceID, curMill_ID)
        Dim newID As String = GetFeedID(newName, newSource, newSourceID, newMill_ID)

        Try
            ' Memory is renamed before the database. A database failure after this point leaves
            ' the new ID in Farm.
            Farm.Rename_Feed(ID, newID)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            ' Update_User_Date is passed through to the database rename unchanged.
            FarmDB_Rename_Feed(curName, curSource, curSourceID, curMill_ID, newName, newSource, newSourceID, newMill_ID, Update_User_Date)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Dim userID As String = My.Settings.UserName
        Dim date_now As Date = Now.ToShortDateString

        If Caller <> Action_Caller.Unlock_All_Feeds_Screen Then
            If Not Farm_Feeds_Screen Is Nothing Then Farm_Feeds_Screen.Feed_Renamed(ID, newID)
            If Not Feed_CT Is Nothing Then Feed_CT.SetUp_Available_Feeds_Grid()
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then CType(frm, frmRecipes).Rename_Feed(curName, curSource, curSourceID, curMill_ID, newName, newSource, newSourceID, newMill_ID)
                If TypeOf frm Is frmFeedbankManager Then CType(frm, frmFeedbankManager).Feed_Renamed(curName, curSource, curSourceID, curMill_ID, newName, newSource, newSourceID, newMill_ID)
            Next
        End If

        If Not IsNothing(FarmTree) Then FarmTree.Rename_Feed(ID, newID)

        Return "OK"

    End Function

    Public Function Action__Transfer_Feed_To_Feedbank(ByVal Feedbank As String, ByVal newFd As Object, ByVal Caller As Action_Caller, _
                                                      Optional ByVal Overwrite As Boolean = False, Optional ByVal Create_Undo_Action As Boolean = True) As String


        ' The feedbank argument is a file name, resolved against Feedbanks_Folder_Path and opened
        ' with the shared feedbank password.
        Dim FeedbankPath As String = Feedbanks_Folder_Path & "\" & Feedbank
        Dim fbPWD As String = Feedbanks_PWD

        Dim ID As String
        Dim Unlockable As Boolean
        ' newFd must be a clsFeed or a clsComposite. Any other type fails in the CType of the Else
        ' branch.
        If TypeOf (newFd) Is clsFeed Then
            ID = CType(newFd, clsFeed).ID
            Unlockable = CType(newFd, clsFeed).Unlockable
        Else
            ID = CType(newFd, clsComposite).ID
            Unlockable = CType(newFd, clsComposite).Unlockable
        End If

        ' The four name parts are split out of the ID, not read from the object's properties.
        Dim newName As String = GetFeedName(ID), newSource As String = GetSource(ID), _
            newSourceID As String = GetSourceID(ID), newMill_ID As String = GetMill_ID(ID)

        'Check for Feed Name and Feed prev existence in Feedbank
        If FeedName_Present_In_Feedbank(FeedbankPath, fbPWD, newName) Then
            Dim OrgName As String = newName
            ' A name clash with the same full identity counts as the same feed. Only the overwrite
            ' question applies. "And" joins the two flags and "AndAlso" guards the MsgBox, so the
            ' dialog appears only when both the setting and Overwrite are False.
            If Feed_Present_In_Feedbank(FeedbankPath, fbPWD, newName, newSource, newSourceID, newMill_ID) Then
                If My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer = False And Overwrite = False AndAlso _
                    MsgBox(RM.GetString("The following feed already exists in this feedbank:") & vbCrLf & vbCrLf & _
                           vbTab & ID & vbCrLf & vbCrLf & _
                           RM.GetString("Do you wish to overwrite it?"), MsgBoxStyle.Question + MsgBoxStyle.OkCancel, _
                           RM.GetString("Overwrite Existing Feed?")) = MsgBoxResult.Cancel Then
                    Return "CANCEL"
                End If
            ElseIf Unlockable = True Then
                ' The same name with a different identity can only go on if the feed is
                ' unlockable, because it must then be renamed.
                If MsgBox(RM.GetString("A feed with the following name already exists in this feedbank:") & vbCrLf & vbCrLf & _
                          vbTab & newName & vbCrLf & vbCrLf & _
                          RM.GetString("If you still wish to transfer it, it will have to be given a different name within the feedbank.") & vbCrLf & vbCrLf & _
                         RM.GetString("Do you wish to rename it?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                          RM.GetString("Rename Feed?")) = MsgBoxResult.No Then
                    Return "CANCEL"
                Else
                    'Get new name (from user) for feed ... keep getting new names
                    'until a unique one is given
                    Dim Unique_Feed_Name_Given As Boolean = False
                    ' The loop ends only on a name neither the farm nor the feedbank already uses, or when the user
                    ' gives an empty answer. Closing the InputBox also returns "", so it cancels
                    ' the transfer.
                    While Unique_Feed_Name_Given = False
                        OrgName = InputBox(RM.GetString("Enter the new name for this feed:"), RM.GetString("Rename Feed"), _
                                            OrgName)
                        If OrgName = "" Then
                            Return "CANCEL"

                        ElseIf Not Farm.Feed_Name_In_Use(OrgName) AndAlso Not FeedName_Present_In_Feedbank(FeedbankPath, fbPWD, OrgName) Then
                            Unique_Feed_Name_Given = True
                        End If

                    End While

                    'Update the feed name within the new clsFeed object
                    If TypeOf (newFd) Is clsFeed Then
                        ' The renamed object also takes UserID as its Source, so its ID changes in
                        ' both name and source. SourceID and Mill_ID are kept.
                        CType(newFd, clsFeed).Name = OrgName
                        CType(newFd, clsFeed).Source = UserID
                    ElseIf TypeOf (newFd) Is clsComposite Then
                        CType(newFd, clsComposite).Name = OrgName
                        CType(newFd, clsComposite).Source = UserID
                    End If
                    ' The rebuilt ID is used only to announce the transfer to the farm feeds
                    ' screen. The farm's own copy keeps its old name.
                    ID = GetFeedID(OrgName, UserID, newSourceID, newMill_ID)
                End If
            Else
                ' A locked feed cannot be renamed, so a name clash with a different feed always
                ' cancels the transfer.
                MsgBox(RM.GetString("A feed with the following name already exists in this feedbank:") & vbCrLf & vbCrLf & _
                          vbTab & newName & vbCrLf & vbCrLf & _
                          RM.GetString("However, the feed being transferred cannot be unlocked, so it cannot be renamed.") & vbCrLf & vbCrLf & _
                         RM.GetString("If you would like to transfer this feed, you must first rename or delete the existing one.") _
                         , MsgBoxStyle.Information, "Cannot Transfer Feed")
                Return "CANCEL"
            End If

        End If

        'By this point, feed is ready to be transfered with ability to overwrite
        Add_Feed_To_Feedbank(FeedbankPath, fbPWD, newFd)

        ' During a multi-feed transfer the per-feed screen refresh is skipped.
        If Caller <> Action_Caller.Multiple_Feeds_Transfer Then
            If Not Farm_Feeds_Screen Is Nothing Then Farm_Feeds_Screen.Feed_Added(Feedbank, ID)
            If Not Feed_CT Is Nothing Then Feed_CT.SetUp_Available_Feeds_Grid()
        End If

        Return "OK"

    End Function

#End Region


#End Region


End Module

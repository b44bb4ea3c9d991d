' Recipe-screen menu and button handlers that change the working recipe's feed list. Each handler
' reads the shared selection (cboRecipe, selFeedID, workingC) and hands the change to an Action__
' routine tagged with a caller, then usually calls Process_Screen_Actions to apply the queued
' actions to the screen. Unmixing a mix records it in UnmixedComposites and UnmixedMixes.
' Re-mixing later looks the mix up there by its ID and removes it again. Feeds whose source is not
' the current user are renamed under the user's ID before they are edited or unmixed, and later
' steps then use the new selFeedID.
Imports System.Runtime.InteropServices
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb
Imports System.Math
Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds a previously unmixed mix from the feeds it held, using their current recipe shares.
    ''' Example: the mix held A and B at 20% and 15% DM, and TotalDMFed is 10, so the DM amounts are
    ''' 2 and 1.5, PDM_Amt is 3.5 and the new mix takes 35% of the ration.
    ''' </summary>
    Sub tsm_ReMix_Composite_Click(sender As Object, e As EventArgs)
        Dim Source_ID As String
        ' The clicked menu item's Tag holds the mix feed ID that was stored when the mix was
        ' unmixed.
        Source_ID = CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag


        Dim Feed_IDs As New List(Of String)
        Dim Feed_Amounts As New List(Of Single)
        Dim Feed_DM_Amounts As New List(Of Single)
        Dim fID As String
        Dim fDM As Single
        Dim fPercent As Single
        ' Stays -1 when no stored mix matches, and then only the button rebuild at the end runs.
        Dim index As Integer = -1
        Dim PDM_Amt As Single = 0.0

        Dim allFeeds_Present As Boolean = True
        Dim bad_List As New List(Of String)

        If UnmixedComposites.Count > 0 Then
            For i As Integer = 0 To UnmixedComposites.Count - 1
                If UnmixedComposites(i).CompID = Source_ID Then
                    index = i
                    Exit For
                End If
            Next
        End If

        If index >= 0 Then

            Dim C As UnmixedComposite = UnmixedComposites(index)

            ' Each original ingredient is either still in the recipe, and counted, or missing, and
            ' listed for the prompt.
            For i As Integer = 0 To C.FeedIDs.Count - 1
                fID = C.FeedIDs(i)
                If workingC.Ration.Recipe.FeedPresent(fID) Then
                    fPercent = workingC.Ration.Recipe.perDM(fID)
                    ' Converts the ingredient's percent of DM into a DM amount on today's
                    ' TotalDMFed, not on the amount fed when it was unmixed.
                    fDM = ((fPercent / 100.0F) * workingC.TotalDMFed)

                    ' Ingredients still listed but at zero percent are left out of the new mix and
                    ' add nothing to PDM_Amt.
                    If fPercent > 0.0F Then
                        Feed_IDs.Add(fID)
                        Feed_Amounts.Add(fPercent)
                        Feed_DM_Amounts.Add(fDM)

                        PDM_Amt += fDM
                    End If
                Else
                    ' A missing ingredient does not stop the re-mix by itself. The user is asked
                    ' below and may go on without it.
                    allFeeds_Present = False
                    bad_List.Add(fID)
                End If
            Next

            ' The prompt text is singular for one missing ingredient and a tab-indented list for
            ' several. Cancel leaves the stored mix in UnmixedComposites.
            If allFeeds_Present = False Then
                Dim msg As String

                If bad_List.Count = 1 Then
                    msg = RM.GetString("This original mix ingredient is no longer present in your recipe:") & vbNewLine & vbNewLine & vbTab
                    msg &= bad_List(0) & vbNewLine & vbNewLine & RM.GetString("Do you wish to re-mix this mix without it?")

                    If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, RM.GetString("Re-Mix Without Missing Ingredient?")) = MsgBoxResult.Cancel Then Exit Sub
                Else
                    msg = RM.GetString("These original mix ingredients are no longer present in your recipe:") & vbNewLine & vbNewLine
                    For i As Integer = 0 To bad_List.Count - 1
                        msg &= vbTab & bad_List(i) & vbNewLine
                    Next
                    msg &= vbNewLine & RM.GetString("Do you wish to re-mix this mix without them?")

                    If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, RM.GetString("Re-Mix Without Missing Ingredients?")) = MsgBoxResult.Cancel Then Exit Sub
                End If

            End If

            ' The new mix keeps the name, source, source ID and mill of the original mix ID, so it
            ' gets the same identity back.
            Dim nm As String = GetFeedName(Source_ID)
            Dim src As String = GetSource(Source_ID)
            Dim src_ID As String = GetSourceID(Source_ID)
            Dim mill As String = GetMill_ID(Source_ID)

            ' The mix's share of the whole ration is the summed DM of its kept ingredients over
            ' TotalDMFed, times 100.
            Dim percent_in_ration As Single = ((PDM_Amt / workingC.TotalDMFed) * 100)


            ' The ingredient list and the DM-amount list are passed side by side and stay
            ' index-aligned, because both were filled by the same Add calls.
            Action__Create_Composite_From_Recipe(workingC.RecipeName, nm, src, src_ID, mill, Feed_IDs, Feed_DM_Amounts, percent_in_ration, _
                                                 Action_Caller.Recipe_Screen, True, "", False, 0.0F)

            ' Removed only after the create call returns, so a failed create throws before the
            ' stored entry is dropped.
            UnmixedComposites.RemoveAt(index)
        End If

        ' Runs whether or not a stored mix was found, so the re-mix buttons always reflect
        ' UnmixedComposites.
        SetUp_Composite_Buttons()
    End Sub

    ''' <summary>
    ''' Rename does nothing when no recipe name is set.
    ''' </summary>
    Private Sub tsmRenameRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRenameRecipe.Click, con_tsmRenameRecipe.Click, tbtnRenameRecipe.Click
        If RecipeName = "" Then Exit Sub

        Rename_Recipe(RecipeName)
    End Sub

    ''' <summary>
    ''' The confirmation is shown before the empty-name check, so the user is asked even when there
    ''' is nothing to delete.
    ''' </summary>
    Private Sub tsmDeleteRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDeleteRecipe.Click, con_tsmDeleteRecipe.Click, tbtnDeleteRecipe.Click
        If MsgBox(RM.GetString("You are about to delete the following recipe:") & vbNewLine & vbNewLine & _
                  vbTab & RecipeName & vbNewLine & vbNewLine & _
                  RM.GetString("Do you wish to continue?"), _
                  MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, _
                  RM.GetString("Confirm Recipe Deletion")) = MsgBoxResult.Cancel Then Exit Sub

        If RecipeName = "" Then Exit Sub

        Delete_Recipe(RecipeName)
    End Sub

    ''' <summary>
    ''' Passes the feed order from before the move, along with the selected feed, to the move
    ''' action.
    ''' </summary>
    Private Sub tsmMoveRecipeFeedUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMoveRecipeFeedUp.Click
        Dim selRecipe As String = cboRecipe.SelectedItem

        If selRecipe = "" Or selFeedID = "" Then Exit Sub

        ' Copies the current order by index from the recipe, since the move action changes the
        ' recipe in place.
        Dim oldFeedIDs As New List(Of String)

        If workingC.Ration.Recipe IsNot Nothing Then
            If workingC.Ration.Recipe.Feeds.Count > 0 Then
                For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    oldFeedIDs.Add(workingC.Ration.Recipe.feedID(i))
                Next
            End If
        End If

        ' Failures are rethrown as ApplicationException that carries only the original message.
        Try
            Action__Move_Recipe_Feed_Up(selRecipe, oldFeedIDs, selFeedID, Action_Caller.Recipe_Screen, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as moving up, except the screen actions are processed here once the move action
    ''' returns.
    ''' </summary>
    Private Sub tsmMoveRecipeFeedDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMoveRecipeFeedDown.Click
        Dim selRecipe As String = cboRecipe.SelectedItem

        If selRecipe = "" Or selFeedID = "" Then Exit Sub

        Dim oldFeedIDs As New List(Of String)

        If workingC.Ration.Recipe IsNot Nothing Then
            If workingC.Ration.Recipe.Feeds.Count > 0 Then
                For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    oldFeedIDs.Add(workingC.Ration.Recipe.feedID(i))
                Next
            End If
        End If

        Try
            Action__Move_Recipe_Feed_Down(selRecipe, oldFeedIDs, selFeedID, Action_Caller.Recipe_Screen, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Process_Screen_Actions()


    End Sub

    ''' <summary>
    ''' Unmixes the selected mix into its ingredients and remembers the mix so a re-mix button can
    ''' rebuild it later.
    ''' </summary>
    Private Sub tsmDecomposeComposite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDecomposeComposite.Click
        Dim selRecipe As String = cboRecipe.SelectedItem
        ' The name parts and the DM and as-fed amounts are read before any rename, while selFeedID
        ' still names the original mix.
        Dim nm As String = GetFeedName(selFeedID)
        Dim src As String = GetSource(selFeedID)
        Dim src_ID As String = GetSourceID(selFeedID)
        Dim mill As String = GetMill_ID(selFeedID)
        Dim dm As Single = workingC.Ration.DMFed(selFeedID)
        Dim AF As Single = workingC.Ration.AsFed(selFeedID)

        fpRecipe.EditMode = False

        ' A mix from another source must first be copied under the current user's ID. The
        ' confirmation is skipped when the ConfirmFeedUnlocking setting is off.
        If Not src = My.Settings.UserID Then
            If My.Settings.ConfirmFeedUnlocking = True Then
                If MsgBox(RM.GetString("This mix must be unlocked before it can be un-mixed") & ", " & RM.GetString("ConfirmFeedUnlocking_2") & " " & RM.GetString("ConfirmFeedUnlocking_3") & "  " & RM.GetString("Do you wish to continue?"), MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Confirm Mix Unlocking")) = MsgBoxResult.Cancel Then Exit Sub
            End If

            Dim usr_id As String = My.Settings.UserID
            Dim usr_nm As String = My.Settings.UserName
            ' The unlocked ID keeps name, source ID and mill and swaps only the source for the
            ' user's ID.
            Dim newFID As String = GetFeedID(nm, usr_id, src_ID, mill)

            ' Refuses when the farm already holds that ID, so the rename cannot collide with an
            ' existing feed.
            If Farm.FeedIDs.Contains(newFID) Then
                MsgBox(RM.GetString("An unlocked version of this feed already exists on this farm."), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, RM.GetString("Cannot Edit Feed"))
                Exit Sub
            End If

            Try
                ' Renames the farm feed from the old source to the user's ID. The two trailing
                ' flags are passed through to the action as they stand.
                Action__Rename_Feed("Farm", nm, src, src_ID, mill, nm, usr_id, src_ID, mill, _
                                     Action_Caller.Recipe_Screen, True, True)

                ' Later steps, including the decomposition and the farm lookup below, work on the
                ' renamed ID.
                selFeedID = GetFeedID(nm, usr_id, src_ID, mill)

                Application.DoEvents()
            Catch ex As Exception
                MsgBox(RM.GetString("con_tsmUnlockFeed_1") & vbNewLine & _
                       RM.GetString("Reason") & "  " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, RM.GetString("Feed Unlock Failed"))
                ' On failure the screen is reset with empty arguments and no decomposition is
                ' attempted.
                SetUp("", "")
                Exit Sub
            End Try

        End If

        Try
            ' Uses the Composite_Decomposition caller rather than Recipe_Screen, unlike the other
            ' recipe actions here.
            Action__Decompose_Recipe_Composite(selRecipe, selFeedID, Action_Caller.Composite_Decomposition, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try


        ' The mix is reloaded from the farm database by its (possibly renamed) ID and kept with
        ' the DM and as-fed amounts captured earlier. The CompID of this entry is what the re-mix
        ' handler matches.
        Dim C As New clsComposite(FarmDB_Get_Composite(Farm(selFeedID), Nothing))
        UnmixedComposites.Add(New UnmixedComposite(C))
        UnmixedMixes.Add(New clsRecipeMix(C, dm, AF))

        SetUp_Composite_Buttons()

        Process_Screen_Actions()
    End Sub

    ''' <summary>
    ''' Handler for the per-row delete buttons. The feed ID comes from the clicked ButtonItem's Tag,
    ''' not from selFeedID.
    ''' </summary>
    Private Sub delFromRecipeBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim selrecipe As String = cboRecipe.SelectedItem

        Dim tmp_feedID As String = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)

        If selrecipe = "" Then Exit Sub
        If tmp_feedID = "" Then Exit Sub

        Remove_Recipe_Feed(selrecipe, tmp_feedID)
    End Sub

    Private Sub tsmRemoveRecipeFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveRecipeFeed.Click
        Dim selRecipe As String = cboRecipe.SelectedItem
        If selRecipe = "" Then Exit Sub
        If selFeedID = "" Then Exit Sub

        Remove_Recipe_Feed(selRecipe, selFeedID)
    End Sub

    ''' <summary>
    ''' Removes one feed from the working recipe and lowers the cattle's TotalDMFed by that feed's
    ''' DM, so the other feeds keep their DM amounts.
    ''' </summary>
    Sub Remove_Recipe_Feed(ByVal curRecipe As String, ByVal selFeedID As String)
        Dim tmpFeeds As New ArrayList
        Dim newTotalDM As Single = 0.0
        Dim oldTotalDM As Single = 0.0
        Dim index As Integer = -1

        fpRecipe.EditMode = False

        ' Finds the feed's grid row through the hidden feed ID in column 13. The loop runs over
        ' the recipe's feed count, so the grid rows must be in recipe order.
        For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
            If fpRecipe.Sheets(0).Cells(i, 13).Value = selFeedID Then
                index = i
                Exit For
            End If
        Next

        If index >= 0 Then
            ' Example: TotalDMFed 20 with this feed at 4 DM gives a new total of 16. It is
            ' computed before the removal, while the index is still valid.
            newTotalDM = workingC.TotalDMFed - workingC.Ration.Recipe.Get_DMamt(index, workingC.TotalDMFed)

            Action__Remove_Recipe_Feed(workingC.RecipeName, selFeedID, Action_Caller.Recipe_Screen, True)

            Try
                ' Any failure while updating TotalDMFed is caught and dropped, and the remaining
                ' steps still run.
                Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, newTotalDM, _
                                     Action_Caller.Cattle_Screen, True)
            Catch ex As Exception

            End Try

            'Key the row on the feed ID, not the bank ID
            Set_Farm_Feed_Status_In_Feedbank_Feeds(selFeedID, True)

            ' Processing actions first makes the feed bank and mix buttons rebuild from the
            ' updated recipe.
            Process_Screen_Actions()
            SetUp_Feedbank_Feeds()
            SetUp_Composite_Buttons()
        End If

        ' Optimisation results are cleared even when the feed was not found, since they may
        ' describe the old recipe.
        If optC IsNot Nothing Then
            optC = Nothing
            optRecipe = Nothing
            PalOpt_C = Nothing
        End If
    End Sub

    Private Sub delFromFarmBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim selRecipe As String = cboRecipe.SelectedItem
        Dim feedIDtoRemove As String = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)

        If selRecipe = "" Then Exit Sub
        If feedIDtoRemove = "" Then Exit Sub

        Remove_Feed_From_Farm(selRecipe, feedIDtoRemove)
    End Sub

    Private Sub tsmRemoveFeedFromFarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveFeedFromFarm.Click
        Dim selRecipe As String = cboRecipe.SelectedItem
        If selRecipe = "" Then Exit Sub
        If selFeedID = "" Then Exit Sub

        Remove_Feed_From_Farm(selRecipe, selFeedID)
    End Sub
    ''' <summary>
    ''' Deletes a feed from the farm after removing it from the working recipe and the snapshot. It
    ''' confirms first, with wording chosen by how many recipes use the feed.
    ''' </summary>
    Sub Remove_Feed_From_Farm(ByVal curRecipe As String, ByVal selFeedID As String)
        Dim tmpFeeds As New ArrayList
        Dim newTotalDM As Single = 0.0
        Dim oldTotalDM As Single = 0.0
        Dim index As Integer = -1
        Dim confirm_mess As String = ""

        If Trim(selFeedID) = "" Then Exit Sub

        Dim nm As String = GetFeedName(selFeedID)
        Dim src As String = GetSource(selFeedID)
        Dim sid As String = GetSourceID(selFeedID)
        Dim mill As String = GetMill_ID(selFeedID)

        ' Recipes are found by the four ID parts, not by the combined ID.
        Dim recipes_with_this_feed As List(Of String) = FarmDB_Get_Recipes_with_FeedID(nm, src, sid, mill)

        ' When any recipe uses the feed, confirmation is always asked. For one recipe the message
        ' names it inline, and for several it lists each on its own tabbed line.
        If recipes_with_this_feed.Count > 0 Then
            If recipes_with_this_feed.Count = 1 Then
                confirm_mess = RM.GetString("Feeds_Recipe_In_Use_1") & "'" & nm & "' " & RM.GetString("Feeds_Recipe_In_Use_2") & " '" & _
                                recipes_with_this_feed(0) & "' " & RM.GetString("Feeds_Recipe_In_Use_3") & vbNewLine & _
                                RM.GetString("Are you sure you wish to remove it from both the farm and this recipe?")
                If MsgBox(confirm_mess, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, _
                          RM.GetString("Confirm Farm Feed Removal")) = MsgBoxResult.Cancel Then Exit Sub
            Else
                confirm_mess = RM.GetString("This feed is currently used in the following recipes:") & " " & vbNewLine & vbNewLine
                For i As Integer = 0 To recipes_with_this_feed.Count - 1
                    confirm_mess &= vbTab & recipes_with_this_feed(i)
                    If i < recipes_with_this_feed.Count - 1 Then confirm_mess &= vbNewLine
                Next

                confirm_mess &= vbNewLine & vbNewLine & _
                                RM.GetString("Are you sure you wish to remove it from both the farm and these recipes?")
                If MsgBox(confirm_mess, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, _
                          RM.GetString("Confirm Farm Feed Removal")) = MsgBoxResult.Cancel Then Exit Sub
            End If

        Else
            ' For a feed used by no recipe, the prompt depends on the ConfirmFeedRemoval setting.
            If My.Settings.ConfirmFeedRemoval = True Then
                confirm_mess = RM.GetString("Feeds_Recipe_Removal_1") & " '" & nm & "' " & RM.GetString("Feeds_Recipe_Removal_2")
                If MsgBox(confirm_mess, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, _
                          RM.GetString("Confirm Farm Feed Removal")) = MsgBoxResult.Cancel Then Exit Sub
            End If
        End If

        ' A further prompt appears only while snapshot columns are shown. The snapshot is edited
        ' below whether or not they are shown.
        If My.Settings.Recipes_Show_Snapshot_Columns = True Then
            'this feed is about to be deleted; ask if okay to remove from snapshot as well
            confirm_mess = RM.GetString("Since this feed will be removed from the farm, it will be removed from your snapshot as well.") & vbNewLine & vbNewLine & _
                            RM.GetString("Do you wish to continue?")
            If MsgBox(confirm_mess, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                      RM.GetString("Confirm Feed Deletion")) = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        fpRecipe.EditMode = False

        For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
            If fpRecipe.Sheets(0).Cells(i, 13).Value = selFeedID Then
                index = i
                Exit For
            End If
        Next

        ' A feed not found in the recipe grid ends the method here, before the snapshot and the
        ' farm are touched.
        If index < 0 Then Exit Sub

        Dim cTotalDM As Single = snapshotC.TotalDMFed

        ' The feed's snapshot DM is taken off both the GIT total and the ration total, so the
        ' snapshot stays consistent with its shrunken recipe.
        If snapshotC.GIT.DMFed.ContainsKey(selFeedID) = True Then
            Dim tmpSnapFeedDM As Single = snapshotC.GIT.DMFed(selFeedID)
            snapshotC.GIT.Remove_Feed(selFeedID, True)
            snapshotC.GIT.Set_TotalDMFed(cTotalDM - tmpSnapFeedDM)
            snapshotC.Ration.TotalDMFed -= tmpSnapFeedDM
            snapshotC.Ration.Recipe.RemoveFeed(selFeedID)
        End If

        ' Same DM arithmetic as in Remove_Recipe_Feed, taken before the recipe removal shifts the
        ' indexes.
        newTotalDM = workingC.TotalDMFed - workingC.Ration.Recipe.Get_DMamt(index, workingC.TotalDMFed)

        Action__Remove_Recipe_Feed(workingC.RecipeName, selFeedID, Action_Caller.Recipe_Screen, True)

        Try
            Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, newTotalDM, _
                                 Action_Caller.Cattle_Screen, True)
        Catch ex As Exception

        End Try

        'Key the row on the feed ID, not the bank ID
        Set_Farm_Feed_Status_In_Feedbank_Feeds(selFeedID, True)

        Process_Screen_Actions()

        ' Every stored unmixed mix is dropped, not only ones containing this feed, so no re-mix
        ' can refer to a deleted feed.
        UnmixedComposites = New List(Of UnmixedComposite)
        UnmixedMixes = New List(Of clsRecipeMix)

        SetUp_Feedbank_Feeds()
        SetUp_Composite_Buttons()

        If optC IsNot Nothing Then
            optC = Nothing
            optRecipe = Nothing
            PalOpt_C = Nothing
        End If

        ' The farm deletion is the last step, after the recipe removal and screen updates that
        ' still use the feed's ID.
        Action__Delete_Feed("Farm", nm, src, sid, mill, Action_Caller.Farm_Feeds_Screen, True)

    End Sub

    ''' <summary>
    ''' Opens the feed editor for plain feeds and the mixes screen for mixes. Plain feeds may first
    ''' need a password and an unlock to the user's ID.
    ''' </summary>
    Private Sub tsmEditFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditFeed.Click
        Dim nm As String = GetFeedName(selFeedID)
        Dim src As String = GetSource(selFeedID)
        Dim sid As String = GetSourceID(selFeedID)
        Dim mill As String = GetMill_ID(selFeedID)
        Dim feed_pwd As String = Farm(selFeedID).PWD

        ' Water sources are rejected up front and must be edited on the Water Sources screen.
        If sid = "WATER" Then
            MsgBox(RM.GetString("Water Sources cannot be edited here.") & "  " & _
                   RM.GetString("Please go to the Water Sources screen to edit it."), MsgBoxStyle.Information, _
                    RM.GetString("Cannot Edit Water Source"))
            Exit Sub
        End If

        If Farm(selFeedID).IsComposite = False Then
            If Not Feed_Password_Present(feed_pwd) Then
                If sid = "WATER" Then
                    MsgBox(RM.GetString("Water Sources cannot be edited here.") & "  " & _
                           RM.GetString("Please go to the Water Sources screen to edit it."), MsgBoxStyle.Information, _
                            RM.GetString("Cannot Edit Water Source"))
                    Exit Sub
                End If

                Dim done As Boolean = False
                Dim tmpPwd As String

                ' Asks until the hash of the typed password equals the stored PWD. Typing CANCEL,
                ' in any letter case, leaves without editing.
                Do Until done = True
                    EnteredPwd = ""
                    dlgIP = New frmInputPassword("Feed Password")
                    dlgIP.ShowDialog()

                    ' dlgIP raises PasswordEntered while ShowDialog runs, and that handler fills
                    ' EnteredPwd before this hash is taken.
                    tmpPwd = GetFeedPasswordHash(EnteredPwd)

                    If tmpPwd = Farm(selFeedID).PWD Then
                        done = True
                    Else
                        If EnteredPwd.ToUpper = "CANCEL" Then
                            EnteredPwd = ""
                            Exit Sub
                        Else
                            MsgBox(RM.GetString("The feed password you entered is incorrect.") & "  " & _
                            RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Incorrect Password"))
                            EnteredPwd = ""
                            done = False
                        End If
                    End If
                Loop
                EnteredPwd = ""
            End If

            ' The same unlock steps as for unmixing: confirm if the setting asks for it, check for
            ' an ID clash, rename, then switch selFeedID to the renamed feed.
            If src <> My.Settings.UserID Then
                If My.Settings.ConfirmFeedUnlocking = True Then
                    If MsgBox(RM.GetString("ConfirmFeedUnlocking_1") & " " & RM.GetString("ConfirmFeedUnlocking_2") & " " & RM.GetString("ConfirmFeedUnlocking_3") & "  " & RM.GetString("Do you wish to continue?"), MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("ConfirmFeedUnlocking")) = MsgBoxResult.Cancel Then Exit Sub
                End If

                Dim usr_id As String = My.Settings.UserID
                Dim usr_nm As String = My.Settings.UserName
                Dim newFID As String = GetFeedID(nm, usr_id, sid, mill)

                If Farm.FeedIDs.Contains(newFID) Then
                    MsgBox(RM.GetString("An unlocked version of this feed already exists on this farm."), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, RM.GetString("Cannot Edit Feed"))
                    Exit Sub
                End If

                Try
                    Action__Rename_Feed("Farm", nm, src, sid, mill, nm, usr_id, sid, mill, _
                                         Action_Caller.Recipe_Screen, True, True)

                    selFeedID = GetFeedID(nm, usr_id, sid, mill)

                    Application.DoEvents()
                Catch ex As Exception
                    MsgBox(RM.GetString("con_tsmUnlockFeed_1") & vbNewLine & _
                           RM.GetString("Reason") & "  " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, RM.GetString("Feed Unlock Failed"))
                    SetUp("", "")
                    Exit Sub
                End Try
            End If

            ' The editor opens on the current selFeedID, which is the renamed feed if an unlock
            ' just happened.
            EditFeedForm = New frmEditFeed
            EditFeedForm.SetUp("Farm", selFeedID)
            EditFeedForm.ShowDialog()
            ' The modal editor may change the current screen, so it is set back to the recipe
            ' screen before the actions are processed.
            curScreen = Recipe_Screen_ID

            Process_Screen_Actions()
        Else
            ' Mixes skip the password and unlock steps here and go straight to the mixes screen.
            Show_Mixes_Screen(selFeedID)
        End If

    End Sub

    ''' <summary>
    ''' Hands the typed password from the dialog to the password loop in the edit handler.
    ''' </summary>
    Private Sub dlgIP_PasswordEntered(sender As Object, e As EventArgs) Handles dlgIP.PasswordEntered
        EnteredPwd = dlgIP.Password
    End Sub

    ''' <summary>
    ''' The reorder dialog opens only for a named recipe that has at least one feed.
    ''' </summary>
    Private Sub con_tsmReorderRecipeFeeds_Click(sender As Object, e As EventArgs) Handles con_tsmReorderRecipeFeeds.Click, cbtnReorderRationFeeds.Click
        If workingC.Ration.Recipe.Name <> "" Then
            If workingC.Ration.Recipe.Feeds.Count = 0 Then Exit Sub
            dlgReorderFeeds = New frmReorderRecipeFeeds(workingC)
            dlgReorderFeeds.SetUp()
            dlgReorderFeeds.ShowDialog()
        End If
    End Sub

End Class

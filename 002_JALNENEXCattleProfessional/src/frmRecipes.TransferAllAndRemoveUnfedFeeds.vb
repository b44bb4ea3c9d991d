' Handles two buttons on the recipes form. The transfer handler reads key values from the feedbank
' grid and brings each listed feed onto the farm, either by transferring it or by looking up its
' existing farm ID. It adds each resulting feed to the working ration, and to the optimizer copy
' when one exists, with a default dry-matter amount and an optimizer constraint. It skips empty
' mixes, then saves the recipe and locks the grid buttons of the transferred rows. The removal
' handler finds feeds with zero dry matter fed, asks for confirmation, removes them and rebuilds
' the feedbank grid and mix buttons.
Imports JALNENEX.Cattle_Class_Library.clsNumericalProcedures
Imports MathNet.Numerics.Interpolate
Imports System.Math
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports C1.Win.C1Chart

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    Private Sub btnTransferAll_Click(sender As Object, e As EventArgs) Handles btnTransferAll.Click

        ' These hold one grid row's column 1, 4, 5, 6 and 2 values while that row is transferred.
        Dim Fdmy, Madmy, Vdmy, Hdmy, Ldmy As String
        Dim FDMs, MADMs, VDMs, HDMs As New List(Of String)
        Dim FIDs As New List(Of String)

        If IsNothing(workingC) Then Exit Sub

        Dim SSS As SheetView = fpFeedbankFeeds.Sheets(0)
        If SSS.Rows.Count > 0 Then

            ' Rows are read from the top and reading stops at the first blank column 1 cell, so
            ' feeds listed below a blank row are ignored. The five lists share one index per grid
            ' row.
            For X As Integer = 0 To SSS.Rows.Count - 1
                If Trim(fpFeedbankFeeds.ActiveSheet.Cells(X, 1).Value) = "" Then Exit For
                FDMs.Add(fpFeedbankFeeds.ActiveSheet.Cells(X, 1).Value)
                MADMs.Add(fpFeedbankFeeds.ActiveSheet.Cells(X, 4).Value)
                VDMs.Add(fpFeedbankFeeds.ActiveSheet.Cells(X, 5).Value)
                HDMs.Add(fpFeedbankFeeds.ActiveSheet.Cells(X, 6).Value)
                FIDs.Add(fpFeedbankFeeds.ActiveSheet.Cells(X, 2).Value)
            Next

            Dim WarningMsg As String
            ' Confirmation is asked only above 20 feeds: 21 rows prompt, 20 do not. DefaultButton2
            ' makes Cancel the default choice.
            If FDMs.Count > 20 Then
                WarningMsg = RM.GetString("You are about to transfer the following number of feeds to your farm and this recipe:") & " " & FDMs.Count &
                                vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?")
                If MsgBox(WarningMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, RM.GetString("Confirm Feeds Transfer")) = MsgBoxResult.Cancel Then Exit Sub
            End If

            Dim NewFeedIDs As New List(Of String)
            Dim NewFeedID As String
            For ICount As Integer = 0 To FDMs.Count - 1
                Fdmy = FDMs(ICount)
                Madmy = MADMs(ICount)
                Vdmy = VDMs(ICount)
                Hdmy = HDMs(ICount)
                Ldmy = FIDs(ICount)

                ' A row whose column 2 equals the localized "Farm" text is already on the farm, so
                ' only its ID is looked up. Every other row goes through the transfer action as
                ' part of a multiple-feed transfer.
                If Ldmy <> RM.GetString("Farm") Then
                    NewFeedID = mod_Actions.Action__Transfer_Feed(Ldmy, "Farm", Fdmy, Madmy, Vdmy, Hdmy, Action_Caller.Multiple_Feeds_Transfer, False, True)
                Else
                    NewFeedID = GetFeedID(Fdmy, Madmy, Vdmy, Hdmy)
                End If
                ' A Nothing result or "CANCEL" in any letter case means no feed was produced, so
                ' nothing is queued for that row.
                If Not IsNothing(NewFeedID) AndAlso NewFeedID.ToUpper <> "CANCEL" Then
                    NewFeedIDs.Add(NewFeedID)
                End If
            Next

            If NewFeedIDs.Count > 0 Then
                Dim Obj As Object
                Dim EmptyComposites As New List(Of String)
                Dim bEmpty As Boolean
                Dim DMAmt As Single = 0
                For Z As Integer = 0 To NewFeedIDs.Count - 1
                    bEmpty = False
                    Dim FID As String = NewFeedIDs(Z)
                    ' A singleton feed and a composite are loaded through different database
                    ' calls. The composite branch is what makes the empty-mix check below
                    ' possible.
                    If Not Farm(FID).IsComposite Then
                        Obj = FarmDB_Get_Singleton_Feed(Farm(FID), Nothing)
                    Else
                        Obj = FarmDB_Get_Composite(Farm(FID), Nothing)
                    End If
                    ' If the default amount cannot be computed, the feed is still added with 0 dry
                    ' matter instead of stopping the loop.
                    Try
                        DMAmt = Get_Default_Ration_DM_Amount(workingC.AnimalType, FID)
                    Catch ex As Exception
                        DMAmt = 0
                    End Try

                    ' A composite with no constituent feeds is never added. Its name is kept for
                    ' the message shown after the loop.
                    If TypeOf Obj Is clsComposite Then
                        If CType(Obj, clsComposite).Feeds.Count = 0 Then
                            EmptyComposites.Add(CType(Obj, clsComposite).Name)
                            bEmpty = True
                        End If
                    End If

                    If Not bEmpty Then
                        If Not IsNothing(workingC) Then
                            If Not IsNothing(workingC.Ration.Recipe) Then
                                ' Feeds already in the recipe are skipped, so a repeated click or
                                ' a duplicate row does not add a feed twice. TotalsRow grows only
                                ' for feeds that were actually added.
                                If Not workingC.Ration.Recipe.ContainsFeed(FID) Then
                                    workingC.Add_Ration_Feed(Obj, DMAmt)
                                    If Not optC Is Nothing Then optC.Add_Ration_Feed(Obj, DMAmt)
                                    Dim FeedConstrain As OptimizerFeedConstraint = FarmDB_Get_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, FID)
                                    ' A stored constraint without a FeedID counts as missing. A
                                    ' default constraint is created with 0, saved, and then
                                    ' applied to both the working and optimizer copies so they
                                    ' stay in step.
                                    If IsNothing(FeedConstrain.FeedID) Then
                                        FeedConstrain = Create_Default_Opt_Feed_Constraint(workingC.Location, workingC.Name, FID, 0)
                                        FarmDB_Set_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, FeedConstrain)
                                    End If
                                    workingC.Set_Feed_Constraint(FeedConstrain)
                                    If Not optC Is Nothing Then optC.Set_Feed_Constraint(FeedConstrain)
                                    TotalsRow += 1
                                End If
                            End If
                        End If
                    End If
                Next

                ' The empty-mix message appears once per farm. It is suppressed after the first
                ' showing unless the farm name has changed since then.
                If Not EmptyCompositesMsgShown OrElse Not EmptyCompositesMsg_LastFarm = Farm.Name Then
                    If EmptyComposites.Count > 0 Then
                        Dim EmptyMsg As String
                        If EmptyComposites.Count = 1 Then
                            EmptyMsg = RM.GetString("This mix contains no constituent feeds, so it was not added to the recipe:") & vbCrLf & vbCrLf & vbTab & EmptyComposites(0)
                        Else
                            EmptyMsg = RM.GetString("The following mixes contain no constituent feeds, so they could not be added to the recipe:") & vbCrLf
                            For X As Integer = 0 To EmptyComposites.Count - 1
                                EmptyMsg &= vbCrLf & vbTab & EmptyComposites(X)
                            Next
                        End If
                        MsgBox(EmptyMsg, MsgBoxStyle.Information, RM.GetString("Cannot Add Empty Mixes to Recipes"))
                        EmptyCompositesMsgShown = True
                        EmptyCompositesMsg_LastFarm = Farm.Name
                    End If
                End If
            End If

            ' The recipe is stamped with the current user and today's date, with the time removed
            ' through the short-date round trip, before it replaces the stored recipe.
            With workingC.Ration.Recipe
                .Formulator = My.Settings.UserID
                .DateLastEdited = CDate(Now.ToShortDateString)
            End With
            mod_Actions.Action__Replace_Recipe(workingC.Ration.Recipe, Action_Caller.Recipe_Screen, True)

            ' When the recipe has feeds but nothing is fed, an amount edit is issued on the first
            ' recipe feed, index 0.
            If workingC.Ration.Recipe.Feeds.Count > 0 AndAlso workingC.Ration.TotalDMFed = 0 Then
                mod_Actions.Action__Edit_Ration_Amount(LocationName, CattleName, 0, workingC.Ration.Recipe.FeedID(0), 0, 1, True, Action_Caller.Recipe_Screen, True, True)
            End If

            Dim FeedID As String
            ' Each row's feed ID is rebuilt from the same key values and looked up in column 8.
            ' Because the lists were filled from row 0 in order, the list index is also that row's
            ' index. A match turns that row's column 0 into a locked blank button, so the row
            ' cannot be transferred again.
            For FeedIDDXX As Integer = 0 To FDMs.Count - 1
                FeedID = mod_Main.GetFeedID(FDMs(FeedIDDXX), MADMs(FeedIDDXX), VDMs(FeedIDDXX), HDMs(FeedIDDXX))
                If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then
                    For FBr As Integer = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                        If fpFeedbankFeeds.ActiveSheet.Cells(FBr, 8).Value = FeedID Then
                            fpFeedbankFeeds.ActiveSheet.Cells(FeedIDDXX, 0).CellType = blankBtn
                            fpFeedbankFeeds.ActiveSheet.Cells(FeedIDDXX, 0).Locked = True
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
        SSS = Nothing
    End Sub

    Private Sub btnRemoveUnFedFeeds_Click(sender As Object, e As EventArgs) Handles btnRemoveUnFedFeeds.Click

        Dim UnFedFeeds As New List(Of String)
        If IsNothing(workingC) Then Exit Sub
        If IsNothing(workingC.Ration) Then Exit Sub
        If workingC.Ration.Feeds.Count = 0 Then Exit Sub

        ' DMFed and Recipe.FeedID are read with the same index, so ration feeds and recipe feeds
        ' are assumed to be in the same order.
        For X As Integer = 0 To workingC.Ration.Feeds.Count - 1
            If workingC.Ration.DMFed(X) = 0 Then
                UnFedFeeds.Add(workingC.Ration.Recipe.FeedID(X))
            End If
        Next

        If UnFedFeeds.Count = 0 Then Exit Sub

        Dim msg As String

        ' Up to 7 unfed feeds are listed by their simplest ID. With 8 or more, one general
        ' sentence is shown instead.
        If UnFedFeeds.Count < 8 Then
            msg = RM.GetString("This action will remove the following un-fed feeds from this recipe:") & vbCrLf
            For FX As Integer = 0 To UnFedFeeds.Count - 1
                msg &= vbCrLf & vbTab & GetSimplestFeedID(UnFedFeeds(FX))
            Next
        Else
            msg = RM.GetString("This action will remove all of the un-fed feed from this recipe.")
        End If
        msg &= vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?")

        If MsgBox(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, RM.GetString("Remove Recipe Unfed Feeds")) = MsgBoxResult.Cancel Then Exit Sub

        Action__Remove_Unfed_Recipe_Feeds(workingC.RecipeName, UnFedFeeds, Action_Caller.Recipe_Screen, True)

        ' After removal, pending screen actions run and the unmixed lists are reset. The grid and
        ' mix buttons are then rebuilt so they no longer show the removed feeds.
        Process_Screen_Actions()

        UnmixedComposites = New List(Of UnmixedComposite)
        UnmixedMixes = New List(Of clsRecipeMix)

        SetUp_Feedbank_Feeds()
        SetUp_Composite_Buttons()
    End Sub
End Class

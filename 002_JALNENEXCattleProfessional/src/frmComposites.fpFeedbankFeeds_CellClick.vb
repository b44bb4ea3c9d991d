Imports JALNENEX.Cattle
Imports System.Collections
Imports System.Collections.Generic
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class frmComposites
    Inherits System.Windows.Forms.Form

    Private selRow As Integer
    Private selCol As Integer

    Private Sub fpFeedbankFeeds_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeedbankFeeds.CellClick

        Dim Feed_ID As String
        Dim Feed_Source As String
        Dim Feed_SourceID As String, Feed_MillID As String

        With fpFeedbankFeeds

            ' GET THE CURRENT SHEET OF THE WORKBOOK AND ITS NAME:
            Dim Sheet As Integer = .ActiveSheetIndex
            Dim SheetName As String = .Sheets(Sheet).SheetName

            ' GET THE NAME OF THE SELECTED FEED, ITS SOURCE, AND THE SOURCE ID:
            Dim FeedName As String
            Dim FeedSource As String

            ' Column 2 holds the feed's source and column 7 its name, which is also used as the
            ' farm feed key.
            FeedSource = CStr(fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 2).Value)
            FeedName = CStr(fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 7).Value)

            ' Get the feed's ID, source, source ID, and mill ID from its given name;
            Call Get_Feed_ID_Factors(FeedName, Feed_ID, Feed_Source, Feed_SourceID, Feed_MillID)

            ' The clicked cell is recorded before the rtMouseBtn check, so a right-click still
            ' updates the selection.
            selRow = e.Row
            selCol = e.Column

            ' IF A BUTTON WASN'T ACTUALLY CLICKED, THEN DON'T DO ANYTHING:
            If rtMouseBtn Then Exit Sub

            ' Clicking any column other than 0 shows the feed's details instead of editing the
            ' mix.
            If selCol = 0 Then

                ' Column 0 holds the add button. Blank text means there is no action to take. A
                ' current mix is also required.
                Dim CurText As String = Trim(fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).Text)

                ' IN THIS SITUATION, THE USER CLICKED THE ADD/REMOVE BUTTON FOR THE FEED.
                ' THEREFORE, ADD/REMOVE THE FEED ACCORDING TO WHICH BUTTON IS PRESENTLY SHOWING:
                If CurText <> ("") AndAlso (Not IsNothing(Comp)) Then

                    ' UNLOCK THE MIX IF NECESSARY.
                    ' If the mix is locked, then we must unlock it, since it is being modified.
                    If Comp.Source <> My.Settings.UserID Then

                        ' Confirmation is asked only when the setting is on. Cancel leaves the mix
                        ' locked and unchanged.
                        If My.Settings.ConfirmFeedUnlocking Then
                            If MsgBox(RM.GetString("This mix is currently locked and must be unlocked before editing.") + "  " + _
                                      RM.GetString("Do you wish to unlock it?") + "  " + _
                                      RM.GetString("Note that this action is NOT reversible."), _
                                      CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Question, MsgBoxStyle), _
                                      RM.GetString("Confirm Feed Unlocking")) = MsgBoxResult.Cancel Then
                                Exit Sub
                            End If
                        End If

                        ' RENAME THE FEED TO THE FARM.
                        Dim selComp_Name As String = Comp.Name
                        Dim selComp_Source As String = Comp.Source
                        Dim selComp_SourceID As String = Comp.SourceID
                        Dim selComp_MillID As String = Comp.Mill_ID
                        ' The old and new IDs differ only in source: the locked mix's source
                        ' versus this user's ID. All other ID parts are kept.
                        Dim selComp_ID As String = GetFeedID(selComp_Name, selComp_Source, selComp_SourceID, selComp_MillID)
                        Dim newSource As String = My.Settings.UserID
                        Dim newSourceDesc As String = My.Settings.UserName
                        Dim newID As String = GetFeedID(selComp_Name, newSource, selComp_SourceID, selComp_MillID)

                        ' Verify that no unlocked version of the mix is already on the farm.
                        If Farm.FeedIDs.Contains(newID) Then
                            MsgBox(RM.GetString("An unlocked version of this mix already exists on this farm."), _
                                   MsgBoxStyle.Information + MsgBoxStyle.OkOnly, RM.GetString("Cannot Edit Mix"))
                            Exit Sub
                        End If

                        Try
                            Call Action__Rename_Feed("Farm", selComp_Name, selComp_Source, selComp_SourceID, selComp_MillID, _
                                                     selComp_Name, newSource, selComp_SourceID, selComp_MillID, _
                                                     Action_Caller.Composites_Screen, True, True)

                            ' Get a copy of the newly renamed unlocked mix from the Farm database:
                            FeedName = GetFeedID(selComp_Name, newSource, selComp_SourceID, selComp_MillID)
                            ' Comp is reloaded from the farm database after the rename, so the
                            ' later edit is applied to the unlocked farm copy and not the locked
                            ' one.
                            Comp = New clsComposite(FarmDB_Get_Composite(Farm(FeedName), Nothing))

                            selComp = FeedName

                            ' Now update the list of composite IDs to reflect the new ID in place of the old:
                            Dim selCompFound As Integer = -1
                            For i = 0 To CompID_List.Count - 1
                                If CompID_List(i) = selComp_ID Then
                                    selCompFound = i
                                    Exit For
                                End If
                            Next

                            If selCompFound >= 0 Then
                                ' The new ID is inserted just after the old one before the old one
                                ' is removed, so the unlocked mix keeps the locked mix's place in
                                ' the list. If the old ID is not found, the list is left
                                ' unchanged.
                                CompID_List.Insert(selCompFound + 1, FeedName)
                                CompID_List.RemoveAt(selCompFound)
                            End If

                        Catch ex As Exception
                            MsgBox(RM.GetString("The Unlocking operation for this feed failed.") + vbCrLf + _
                                   RM.GetString("Reason") + "  " + ex.Message, _
                                   MsgBoxStyle.Information + MsgBoxStyle.OkOnly, RM.GetString("Feed Unlock Failed"))

                            ' Refresh the display.
                            Call SetUp("")
                            Exit Sub
                        End Try
                    End If

                    ' TRANSFER IT MAKING SURE TO USE THE FEED'S PARENT ID, NOT ITS ACTUAL ID.
                    ' IF IT CAME FROM THE FARM DATABASE, THEN THE ONLY THING TO TRANSFER IS THE FEED RATE AND PURCHASE PRICE.
                    Dim FeedUsed As String

                    ' Only feeds from outside the farm are transferred. The source is compared
                    ' against the translated "Farm" text, the same form shown in column 2.
                    If FeedSource <> RM.GetString("Farm") Then

                        ' The operation isn't necessary if the feed is already on the farm.
                        ' Transfer the feed making sure to preserve the original feed's identity.
                        FeedUsed = Action__Transfer_Feed(FeedSource, "Farm", Feed_ID, Feed_Source, Feed_SourceID, _
                                                         Feed_MillID, Action_Caller.Composites_Screen, False, True)
                        ' A return of Nothing or "CANCEL" means the transfer did not happen, so
                        ' nothing is added to the mix.
                        If IsNothing(FeedUsed) Then Exit Sub
                        If FeedUsed.ToUpper = "CANCEL" Then Exit Sub
                    Else
                        FeedUsed = CStr(fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 7).Value)
                    End If

                    ' PERFORM THE ACTUAL ADDITION/REMOVAL OF THE FEED FROM THE COMPOSITE FEED.

                    ' Determine what the button is doing so that we will know whether to add or remove the feed.
                    Dim Cell_Btn As ButtonCellType = CType(fpFeedbankFeeds.ActiveSheet.Cells(e.Row, e.Column).CellType, ButtonCellType)

                    Dim CompPct As Single = 100.0
                    Dim CompFeeds As New ArrayList
                    Dim Percents As New List(Of Single)

                    ' Perform the addition of the feed to the composite.
                    ' The percentage is already set for all of the feeds in the composite.
                    If CStr(Trim(Cell_Btn.Text)) <> ("") Then

                        ' NOW, IF THE CURRENT FEED ISN'T IN THE DESIRED COMPOSITE, AND IT ISN'T THE CURRENT COMPOSITE, ADD IT:
                        If Comp.ContainsFeed(FeedUsed) = False And Comp.ID <> FeedUsed Then

                            ' Decompose fills CompFeeds and Percents with the mix's current
                            ' contents, so the new feed is added after them.
                            Call Comp.Decompose(CompPct, CompFeeds, Percents)

                            ' Add the currently-selected feed or composite as the final item in the list.
                            Dim recFeed As clsFeed
                            Dim recComp As clsComposite

                            If Not Farm(FeedUsed).IsComposite Then
                                recFeed = New clsFeed(FarmDB_Get_Singleton_Feed(Farm(FeedUsed), Nothing))
                                CompFeeds.Add(recFeed)
                                ' A feed added to an empty mix gets 100%. Otherwise it gets 0%, so
                                ' the existing shares still total 100. For example, with 60/40
                                ' already set, the result is 60/40/0.
                                If CompFeeds.Count = 1 Then
                                    Percents.Add(100.0)
                                Else
                                    Percents.Add(0.0)
                                End If
                            Else
                                recComp = New clsComposite(FarmDB_Get_Composite(Farm(FeedUsed), Nothing))
                                CompFeeds.Add(recComp)
                                If CompFeeds.Count = 1 Then
                                    Percents.Add(100.0)
                                Else
                                    Percents.Add(0.0)
                                End If
                            End If

                            Dim savedComp As String = Comp.ID
                            Call Action__Edit_Farm_Composite(Comp.Name, Comp.Source, Comp.SourceID, Comp.Mill_ID, _
                                                             CompFeeds, Percents, "", Action_Caller.Composites_Screen, True, True)
                            ' The composite is read back by its saved ID so that Comp holds the
                            ' stored result of the edit.
                            Comp = New clsComposite(FarmDB_Get_Composite(Farm(savedComp), Nothing))

                            ' UPDATE THE DISPLAY OF FEEDS:
                            Call SetUp_Comp_Feeds_Grid(Comp)
                        End If

                        ' AND CHANGE THE BUTTON ON THE GRID TO A BLANK BUTTON, I.E. "TO ADD",
                        ' SINCE IT IS NOW IN THE COMPOSITE AND THE USER HAS ELECTED TO REMOVE IT.
                        If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then
                            For Row = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                                If fpFeedbankFeeds.ActiveSheet.Cells(Row, 7).Value = FeedUsed Then
                                    ' The clicked row's button becomes the locked blank button, so
                                    ' the same feed cannot be added twice from the grid. Exit Sub
                                    ' ends the handler after the first matching row.
                                    fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).CellType = blankBtn
                                    fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).Locked = True
                                    Exit Sub
                                End If
                            Next
                        End If
                    End If
                End If

            Else

                ' IN THIS CASE THE USER HASN'T CLICKED A BUTTON; THE USER WANTS INFORMATION 
                ' ABOUT THE MIX. THEREFORE, DISPLAY THE FEED INFO IN XML FORMAT:
                Call ViewFeedInfo(Feed_ID, Feed_Source, Feed_SourceID, Feed_MillID, FeedSource)
            End If
        End With

    End Sub

End Class

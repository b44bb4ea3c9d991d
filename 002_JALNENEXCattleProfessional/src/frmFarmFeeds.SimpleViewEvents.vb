' Handles the simple feeds grid on the farm feeds form. A button click on a row reads that row's
' feed ID and, based on the button's caption, views, edits, toggles the independent working price
' of, or deletes that feed. A click in the Purchased column opens an analysis report instead.
' Editing a feed owned by another source first unlocks it by re-sourcing it to the current user,
' and FeedIDs and Feeds_Simple_Feeds are updated as parallel lists that share indexes. The
' EditModeOn and EditModeOff handlers work as a pair: the first stores the cell's value before the
' edit, and the second restores it if the input check rejects the new entry.
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode
Imports JALNENEX.Cattle.Professional.mod_Main_Menu_Code
Imports JALNENEX.Cattle.Professional.mod_Screen_Calls
Imports JALNENEX.Cattle.Professional.mod_Main
Imports JALNENEX.Cattle.Professional.mod_Feeds
Imports JALNENEX.Cattle.Professional.mod_FeedsScreenCode
Imports JALNENEX.Cattle.Professional.mod_FarmFeedsScreenCode
Imports JALNENEX.Cattle.Professional.mod_Feeds_EditFeed
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1Preview
Imports FarPoint.Win.Spread
Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " VB code "

    ''' <summary>
    ''' Row index used to read the current price from column 11 when a working price is captured.
    ''' </summary>
    Private selRow As Integer

    ''' <summary>
    ''' Report dialogs are created again on each Purchased-column click and shown modally.
    ''' </summary>
    Private dlgFA_Report As frmFeedAnalysisReport
    Private dlgCA_Report As frmCompositeAnalysisReport

    ''' <summary>
    ''' Cleared to Nothing once the edit feed dialog closes.
    ''' </summary>
    Private Composites_To_Reevaluate As List(Of clsComposite)

#End Region

#Region "Others"

    ''' <summary>
    ''' Column 4 of the clicked row holds the feed ID, and the name, source, source ID and mill are
    ''' all looked up from it before any action runs.
    ''' </summary>
    Private Sub fpFeeds_Simple_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpFeeds_Simple.ButtonClicked
        Dim claimedsuccess As Boolean
        Dim FeedID As String
        Dim FeedName As String
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim FeedMill_ID As String
        FeedID = fpFeeds_Simple.Sheets(0).Cells(e.Row, 4).Text
        FeedName = GetFeedName(FeedID)
        FeedSource = GetSource(FeedID)
        FeedSourceID = GetSourceID(FeedID)
        FeedMill_ID = GetMill_ID(FeedID)

        ' Every column other than Purchased is treated as a button column whose caption selects
        ' the action, while the Purchased column falls through to the report branch.
        If fpFeeds_Simple.ActiveSheet.Columns(e.Column).Label <> RM.GetString("Purchased") Then
            Dim BB As FarPoint.Win.Spread.CellType.ButtonCellType = CType(fpFeeds_Simple.Sheets(0).Cells(e.Row, e.Column).CellType, FarPoint.Win.Spread.CellType.ButtonCellType)
            Dim msg As String = ""

            Select Case BB.Text
                Case "?"
                    ' this is View
                    ViewFeedInfo(FeedID, "Farm")
                Case RM.GetString("Edit")
                    ' A password prompt is needed only when the feed has a non-empty stored
                    ' password hash and is also locked; water sources are turned away first.
                    If Farm(selFeedID).PWD <> "" Then
                        If FeedSourceID = "WATER" Then
                            msg = RM.GetString("Water Sources cannot be edited here.") & "  " & RM.GetString("Please go to the Water Sources screen to edit it.")
                            MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Cannot Edit Water Source"))
                            Exit Sub
                        End If
                        If Farm(selFeedID).Locked Then
                            claimedsuccess = False
                            ' Prompts repeatedly until the hash of the entered text matches the
                            ' stored hash; typing CANCEL in any case leaves the handler without
                            ' editing, and EnteredPwd is blanked around each attempt so no entry
                            ' carries over.
                            While Not claimedsuccess
                                EnteredPwd = ""
                                dlgIP = New frmInputPassword("Feed Password")
                                dlgIP.ShowDialog()
                                If GetFeedPasswordHash(EnteredPwd) = Farm(selFeedID).PWD Then
                                    claimedsuccess = True
                                Else
                                    If EnteredPwd.ToUpper = "CANCEL" Then
                                        EnteredPwd = ""
                                        Exit Sub
                                    End If
                                    msg = RM.GetString("The feed password you entered is incorrect.") & "  " & RM.GetString("Please try again.")
                                    MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Incorrect Password"))
                                    EnteredPwd = ""
                                    claimedsuccess = False
                                End If
                            End While
                            EnteredPwd = ""
                        End If
                    End If
                    ' A feed from another source is unlocked before editing by renaming it to the
                    ' current user's source, keeping its name, source ID and mill. Cancelling the
                    ' confirmation skips the unlock but still opens the editor on the original
                    ' feed.
                    If FeedSource <> My.Settings.UserID Then
                        If My.Settings.ConfirmFeedUnlocking Then
                            msg = RM.GetString("ConfirmFeedUnlocking_1") & " " & RM.GetString("ConfirmFeedUnlocking_2") & " " & RM.GetString("ConfirmFeedUnlocking_3") & "  " & RM.GetString("Do you wish to continue?")
                            If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("ConfirmFeedUnlocking")) = MsgBoxResult.Cancel Then
                                GoTo Cancelled_Feed_Unlock
                            End If
                        End If

                        Dim OldSource As String = FeedSource
                        Dim OldName As String = FeedName
                        FeedSource = My.Settings.UserID
                        FeedName = My.Settings.UserName
                        ' If the user already has a feed with the same name, source ID and mill,
                        ' unlocking would produce a duplicate ID, so the handler stops here.
                        If Farm.FeedIDs.Contains(GetFeedID(OldName, FeedSource, FeedSourceID, FeedMill_ID)) Then
                            msg = RM.GetString("An unlocked version of this feed already exists on this farm.")
                            MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Cannot Edit Feed"))
                            Exit Sub
                        End If

                        Try
                            Action__Rename_Feed("Farm", OldName, OldSource, FeedSourceID, FeedMill_ID,
                                                OldName, FeedSource, FeedSourceID, FeedMill_ID,
                                                Action_Caller.Farm_Feeds_Screen, True, True)

                            ' The row's hidden ID cell is updated to the new ID before the row is
                            ' rebuilt, so SetUp_Feeds_Simple_Row reads the renamed feed; column 6
                            ' then shows the new owner.
                            FeedID = GetFeedID(OldName, FeedSource, FeedSourceID, FeedMill_ID)
                            fpFeeds_Simple.Sheets(0).Cells(e.Row, 4).Text = FeedID
                            SetUp_Feeds_Simple_Row(e.Row)

                            fpFeeds_Simple.Sheets(0).Cells(e.Row, 6).Value = UserID

                            Dim OldFeedID As String = GetFeedID(OldName, OldSource, FeedSourceID, FeedMill_ID)
                            Dim NewFeedID As String = GetFeedID(OldName, FeedSource, FeedSourceID, FeedMill_ID)
                            Dim ind As Integer = -1
                            ' Finds the old ID's position so the renamed entry can take its place
                            ' in both parallel lists.
                            For idx As Integer = 0 To FeedIDs.Count - 1
                                If FeedIDs.Item(idx) = OldFeedID Then
                                    ind = idx
                                    Exit For
                                End If
                            Next
                            If ind >= 0 Then
                                ' The new entry is inserted after the old one and the old one is
                                ' then removed, so the position is kept: with the old entry at
                                ' index 3, the new one goes to 4 and shifts back to 3.
                                Dim newFd As New Fd(Feeds_Simple_Feeds.Item(ind), NewFeedID)
                                FeedIDs.Insert(ind + 1, NewFeedID)
                                Feeds_Simple_Feeds.Insert(ind + 1, newFd)
                                FeedIDs.RemoveAt(ind)
                                Feeds_Simple_Feeds.RemoveAt(ind)
                            End If

                            Format_Feeds_Simple_Grid()
                            Application.DoEvents()
                        Catch ex As Exception
                            ' On failure the reason is shown and SetUp rebuilds the screen from
                            ' the farm data.
                            msg = RM.GetString("con_tsmUnlockFeed_1") & vbCrLf &
                                  RM.GetString("Reason") & "  " & ex.Message
                            MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Feed Unlock Failed"))
                            SetUp()
                        End Try
                    End If
' Reached after a successful unlock or a declined unlock confirmation; composite feeds go to the
' mixes screen, and single feeds open the edit dialog.
Cancelled_Feed_Unlock:
                    If Not Farm(FeedID).IsComposite Then
                        EditFeedForm = New frmEditFeed
                        EditFeedForm.SetUp("Farm", FeedID)
                        EditFeedForm.ShowDialog()
                        curScreen = "Farm Feeds"
                        Composites_To_Reevaluate = Nothing
                    Else
                        Show_Mixes_Screen(FeedID)
                    End If
                    SetUp_Feed_Notes()

                ' A caption of a space plus the currency unit toggles the independent working
                ' price. Enabling it captures the row's current price from column 11, converted by
                ' RetrievePerTon, as the fixed working price; disabling it returns to a computed
                ' price.
                Case " " & My.Settings.CurrencyUnits
                    Dim IWP As Boolean = False
                    Dim WorkingPrice As Single = 0
                    If Not Farm(FeedID).IWP Then
                        msg = RM.GetString("IWP_1") & " " & RM.GetString("IWP_2") & vbCrLf & vbCrLf &
                              RM.GetString("Do you wish to continue?")
                        If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Make Mix Price Editable?")) = MsgBoxResult.Cancel Then
                            GoTo Feed_Not_Edited
                        End If
                        IWP = True
                        WorkingPrice = RetrievePerTon(CSng(fpFeeds_Simple.Sheets(0).Cells(selRow, 11).Value))
                    Else
                        msg = RM.GetString("IWP_3") & RM.GetString("IWP_4") & vbCrLf & vbCrLf &
                              RM.GetString("IWP_5") & vbCrLf & vbCrLf &
                              RM.GetString("Do you wish to continue?")
                        If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Compute Mix Price Automatically?")) = MsgBoxResult.Cancel Then
                            GoTo Feed_Not_Edited
                        End If
                        IWP = False
                    End If

                    ' The flag change is recorded first, and the captured price is written only
                    ' when the flag is being turned on.
                    Action__Edit_Feed("Farm", FeedName, FeedSource, FeedSourceID, FeedMill_ID, "Independent Working Price",
                                      Farm(FeedID).IWP, IWP, Action_Caller.Farm_Feeds_Screen, 100, True, True)
                    If IWP Then
                        Action__Edit_Feed("Farm", FeedName, FeedSource, FeedSourceID, FeedMill_ID, "WorkingPrice",
                                          WorkingPrice, WorkingPrice, Action_Caller.Farm_Feeds_Screen, 100, True, True)
                    End If

                    ' The ID does not change here, so only the Feeds_Simple_Feeds entry is swapped
                    ' for a copy carrying the new flag and price, at the same index; FeedIDs is
                    ' left alone.
                    Dim FeedID2 As String = GetFeedID(FeedName, FeedSource, FeedSourceID, FeedMill_ID)
                    Dim ind As Integer = -1
                    For idx As Integer = 0 To FeedIDs.Count - 1
                        If FeedIDs.Item(idx) = FeedID2 Then
                            ind = idx
                            Exit For
                        End If
                    Next
                    If ind >= 0 Then
                        Dim newFd As New Fd(Feeds_Simple_Feeds.Item(ind), "")
                        newFd.IWP = IWP
                        If IWP Then
                            newFd.WorkingPrice = WorkingPrice
                        End If
                        Feeds_Simple_Feeds.Insert(ind + 1, newFd)
                        Feeds_Simple_Feeds.RemoveAt(ind)
                    End If
                    SetUp_Feeds_Simple_Row(e.Row)
' Declining either price confirmation jumps here, skipping the edit and the row refresh.
Feed_Not_Edited:
                Case "X"
                    ' Deletion: water sources are refused. Feeds used in recipes always get a
                    ' confirmation listing those recipes, and other feeds are confirmed only when
                    ' ConfirmFeedRemoval is set. Cancelling either prompt ends the handler without
                    ' deleting.
                    If FeedSourceID = "WATER" Then
                        msg = RM.GetString("Water Sources cannot be deleted here.") & "  " & RM.GetString("Please go to the Water Sources screen to delete any water sources.")
                        MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Cannot Delete Water Source"))
                        Exit Sub
                    End If
                    Dim RecipeList As List(Of String) = FarmDB_Get_Recipes_with_FeedID(FeedName, FeedSource, FeedSourceID, FeedMill_ID)
                    If RecipeList.Count > 0 Then
                        msg = RM.GetString("This feed is currently used in the following recipes:") & vbCrLf & vbCrLf
                        For I As Integer = 0 To RecipeList.Count - 1
                            msg &= vbTab & RecipeList.Item(I) & vbCrLf
                        Next
                        msg &= vbCrLf &
                          RM.GetString("Are you sure you wish to remove it from both the farm and these recipes?")
                        If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, RM.GetString("Confirm Farm Feed Removal")) = MsgBoxResult.Cancel Then Exit Sub
                    Else
                        If My.Settings.ConfirmFeedRemoval Then
                            msg = RM.GetString("Feeds_Recipe_Removal_1") & " '" & FeedName & "' " & RM.GetString("Feeds_Recipe_Removal_2")
                            If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, RM.GetString("Confirm Farm Feed Removal")) = MsgBoxResult.Cancel Then GoTo Feed_Not_Removed
                        End If
                    End If
                    Action__Delete_Feed("Farm", FeedName, FeedSource, FeedSourceID, FeedMill_ID, Action_Caller.Farm_Feeds_Screen, True)
                Case Else
            End Select
        Else
            ' Purchased column: the ID is rebuilt from the looked-up details, and an empty result
            ' skips the report.
            FeedID = GetFeedID(FeedName, FeedSource, FeedSourceID, FeedMill_ID)
            If FeedID <> "" Then
                If Not Farm(FeedID).IsComposite Then
                    ' Single feeds get the feed analysis report, which shares this form's document
                    ' and preview control.
                    dlgFA_Report = New frmFeedAnalysisReport
                    dlgFA_Report.Feed = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing)
                    dlgFA_Report.Doc = Doc
                    dlgFA_Report.ppdFeedAnalysis = ppdFeedAnalysis
                    dlgFA_Report.SetUp()
                    dlgFA_Report.ShowDialog()
                Else
                    ' Composites get the composite report; afterwards the shared preview's outline
                    ' is hidden and the preview is brought to the front.
                    dlgCA_Report = New frmCompositeAnalysisReport(FarmDB_Get_Composite(Farm(FeedID), Nothing))
                    dlgCA_Report.SetUp()
                    dlgCA_Report.ShowDialog()
                    ppdFeedAnalysis.PreviewOutlineView.Visible = False
                    ppdFeedAnalysis.BringToFront()
                End If
            End If
        End If
Feed_Not_Removed:
    End Sub

    ''' <summary>
    ''' Stores the cell value from before the edit so EditModeOff can restore it, and marks this
    ''' screen as current so the check in EditModeOff passes.
    ''' </summary>
    Private Sub fpFeeds_Simple_EditModeOn(sender As Object, e As EventArgs) Handles fpFeeds_Simple.EditModeOn
        Feeds_Simple_holdVal = fpFeeds_Simple.ActiveSheet.ActiveCell.Value
        curScreen = "Farm Feeds"
    End Sub

    ''' <summary>
    ''' If another screen became current during the edit, the stored value is discarded without
    ''' checking.
    ''' </summary>
    Private Sub fpFeeds_Simple_EditModeOff(sender As Object, e As EventArgs) Handles fpFeeds_Simple.EditModeOff
        Dim Errormsg As String = "OK"
        If curScreen <> "Farm Feeds" Then
            Feeds_Simple_holdVal = Nothing
            Exit Sub
        End If
        ' Validation runs only when a value was stored and editing is allowed. "OK" accepts the
        ' entry, EXIT or CANCEL restore the old value silently, and any other result is an error
        ' message shown after the value is restored.
        If Feeds_Simple_holdVal IsNot Nothing AndAlso Not noEditing Then
            Dim row As Integer = fpFeeds_Simple.ActiveSheet.ActiveCell.Row.Index
            Dim column As Integer = fpFeeds_Simple.ActiveSheet.ActiveCell.Column.Index
            Errormsg = Feeds_Simple_Input_Check(fpFeeds_Simple.ActiveSheet.ActiveCell)
            Application.DoEvents()
            If Errormsg <> "OK" Then
                If Errormsg = "EXIT" Or Errormsg = "CANCEL" Then
                    fpFeeds_Simple.ActiveSheet.ActiveCell.Value = Feeds_Simple_holdVal
                    Application.DoEvents()
                Else
                    fpFeeds_Simple.ActiveSheet.ActiveCell.Value = Feeds_Simple_holdVal
                    MsgBox(Errormsg, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                End If
            End If
            ' Cleared so that a later EditModeOff without a matching EditModeOn does nothing.
            Feeds_Simple_holdVal = Nothing
        End If
    End Sub

#End Region

End Class

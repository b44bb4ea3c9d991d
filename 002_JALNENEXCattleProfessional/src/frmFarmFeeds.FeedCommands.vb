' Handles the commands that act on a single feed on the farm feeds form: viewing, unlocking,
' copying, deleting, password-protecting, reordering, reporting and binary export, plus launching
' the CHO-B3 kd calculator and writing its results back. Each handler takes a feed ID from a
' clicked button's Tag or from the selFeedID field. It splits that ID into name, source, source ID
' and mill ID and passes those four parts to the Action__ routines, always with
' Action_Caller.Farm_Feeds_Screen. Password dialogs report back only through event handlers that
' set the shared EnteredPwd field, so callers clear it before showing a dialog and read it after
' the dialog closes. After a change, handlers rebuild the grid, the view or the
' copy/delete/calculate buttons.
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
Imports C1.Win.C1Preview
Imports DevComponents.DotNetBar
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form


#Region " MEMBER VARIABLES "

#End Region


#Region " CONSTANTS "

#End Region


    ''' <summary>
    ''' Overload that composes the feed ID from its four identifying parts with GetFeedID and
    ''' delegates to the ID-based ViewFeedInfo overload with the same location.
    ''' </summary>
    Public Sub ViewFeedInfo(ByVal Name As String, ByVal Source As String, ByVal SourceID As String,
                            ByVal Mill_ID As String, ByVal FeedLocation As String)

        Dim FeedID As String

        FeedID = GetFeedID(Name, Source, SourceID, Mill_ID)

        Call ViewFeedInfo(FeedID, FeedLocation)

    End Sub

    Private Sub commandCheckBox_Executed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles commandCheckBox.Executed

        ' The logic is inverted: a checked box turns the composite IWP change confirmation off,
        ' and an unchecked box turns it back on.
        If commandCheckBox.Checked = True Then
            My.Settings.Confirm_Composite_IWP_Change = False
        Else
            My.Settings.Confirm_Composite_IWP_Change = True
        End If

        ' Saved at once so the choice persists beyond the current session.
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Opens the CHO-B3 kd calculator for the feed whose ID is in the clicked button's Tag. If the
    ''' feed's source is not UserID, the feed is first unlocked by renaming it to the user's own
    ''' source. The expanded grid, FeedIDs and the cached feed object are then patched to the new
    ''' ID, and the calculator opens on the renamed feed.
    ''' </summary>
    Private Sub tbtnCHO_B3_kd_Click(sender As System.Object, e As System.EventArgs)

        Dim FeedID As String


        Dim FeedName_Temp As String
        Dim Source_Temp As String
        Dim SourceID_Temp As String
        Dim Mill_ID_Temp As String

        FeedID = CType(CType(sender, ButtonItem).Tag, String)

        FeedName_Temp = GetFeedName(FeedID)
        Source_Temp = GetSource(FeedID)
        SourceID_Temp = GetSourceID(FeedID)
        Mill_ID_Temp = GetMill_ID(FeedID)

        If Source_Temp <> UserID Then

            Dim UserID_Temp As String

            UserID_Temp = My.Settings.UserID

            ' An unlocked copy has the same name, source ID and mill ID with the user's source; if
            ' one already exists, renaming would produce a duplicate ID, so editing is refused.
            If Farm.FeedIDs.Contains(GetFeedID(FeedName_Temp, UserID_Temp, SourceID_Temp, Mill_ID_Temp)) = True Then
                MsgBox(RM.GetString("UnlockedVersionOnFarm"),
                         MsgBoxStyle.Information, RM.GetString("Cannot Edit Feed"))
                Exit Sub
            Else

                ' Confirmation is asked only when ConfirmFeedUnlocking is on; Cancel leaves before
                ' anything is changed.
                If My.Settings.ConfirmFeedUnlocking = True Then
                    If MsgBox(RM.GetString("This feed must be unlocked before it can be edited, which will irrevocably set its Source to your User-ID.") & vbCrLf & vbCrLf &
                              RM.GetString("Do you wish to continue?"),
                              MsgBoxStyle.Question + MsgBoxStyle.OkCancel, RM.GetString("Confirm Feed Unlocking")) =
                        MsgBoxResult.Cancel Then Exit Sub
                End If

                ' -1 marks "row not found", which later skips the grid cell update.
                Dim Index_Temp As Integer = -1

                With fpFeeds_Expanded.ActiveSheet


                    If .Rows.Count > 0 Then
                        For i As Integer = 0 To .Rows.Count - 1

                            ' Columns 3 to 6 hold name, source, source ID and mill ID; the match
                            ' uses the old source, so this search runs before column 4 is
                            ' overwritten below.
                            If CBool(.Cells(i, 3).Value = FeedName_Temp AndAlso
                                      .Cells(i, 4).Value = Source_Temp AndAlso
                                      .Cells(i, 5).Value = SourceID_Temp AndAlso
                                      .Cells(i, 6).Value = Mill_ID_Temp) Then
                                Index_Temp = i
                                Exit For
                            End If

                        Next
                    End If

                End With


                ' Only the source changes (to the user's ID); name, source ID and mill ID are
                ' passed unchanged on both sides.
                Action__Rename_Feed("Farm",
                                    FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                                    FeedName_Temp, UserID_Temp, SourceID_Temp, Mill_ID_Temp,
                                    Action_Caller.Farm_Feeds_Screen, True, True)

                ' When the row was found, its source cell is set and its row-header cell type is
                ' cleared.
                If Index_Temp >= 0 Then
                    fpFeeds_Expanded.Sheets(0).Cells(Index_Temp, 4).Value = UserID
                    fpFeeds_Expanded.Sheets(0).RowHeader.Rows(Index_Temp).CellType = Nothing
                End If


                Dim FeedID_Old As String
                Dim FeedID_New As String
                Dim Index_FeedIDs As Integer


                ' Old and new IDs come from the same parts and differ only in source.
                FeedID_Old = GetFeedID(FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp)
                FeedID_New = GetFeedID(FeedName_Temp, UserID_Temp, SourceID_Temp, Mill_ID_Temp)

                Index_FeedIDs = -1

                For i As Integer = 0 To FeedIDs.Count - 1
                    If FeedIDs(i) = FeedID_Old Then
                        Index_FeedIDs = i
                        Exit For
                    End If
                Next

                ' Inserting after the match and then removing the match replaces the entry in
                ' place and keeps the order. Example: old ID at index 2, new ID inserted at 3,
                ' index 2 removed, and the new ID is now at 2.
                If Index_FeedIDs >= 0 Then
                    FeedIDs.Insert(Index_FeedIDs + 1, FeedID_New)
                    FeedIDs.RemoveAt(Index_FeedIDs)

                    ' Feeds_Expanded_Feeds is read at the same index as FeedIDs; anything that is
                    ' not a clsFeed is treated as a clsComposite, and its Source is changed only
                    ' if its ID still equals the old ID.
                    If TypeOf (Feeds_Expanded_Feeds.Item(Index_FeedIDs)) Is clsFeed Then

                        If CType(Feeds_Expanded_Feeds.Item(Index_FeedIDs), clsFeed).ID = FeedID_Old Then
                            CType(Feeds_Expanded_Feeds(Index_FeedIDs), clsFeed).Source = UserID_Temp
                        End If

                    Else

                        If CType(Feeds_Expanded_Feeds.Item(Index_FeedIDs), clsComposite).ID = FeedID_Old Then
                            CType(Feeds_Expanded_Feeds(Index_FeedIDs), clsComposite).Source = UserID_Temp
                        End If

                    End If
                End If

                ' Grid formatting and buttons are rebuilt from the updated FeedIDs so they reflect
                ' the new ID.
                Call Format_Feeds_Expanded_Grid()
                Call SetUp_Copy_Delete_Calculate_Buttons(FeedIDs)

                ' From here the calculator works on the renamed feed, not the locked original.
                FeedID = FeedID_New

            End If

        Else
            ' The feed already belongs to the user, so its ID is simply recomposed from its parts.
            FeedID = GetFeedID(FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp)
        End If


        ' The farm entry is loaded through FarmDB_Get_Feed and cast to clsFeed. Because the
        ' calculator is held in the field named by the Handles clause below, its
        ' CHO_B3_kd_Inputs_Set event reaches this form while the dialog is modal.
        CHO_B3_kd_Calculator = New frmCHO_B3_kd_Calculator_2(CType(FarmDB_Get_Feed(Farm(FeedID)), clsFeed))

        Call CHO_B3_kd_Calculator.ShowDialog()

        ' Releasing the field after the modal dialog closes detaches the event handler.
        CHO_B3_kd_Calculator = Nothing

    End Sub

    ''' <summary>
    ''' Writes the calculator's results back to the feed when it raises CHO_B3_kd_Inputs_Set,
    ''' reading its properties while it is still shown. The uNDF flag is stored first, then the
    ''' digestibility values for the branch that flag selects, then kd if it is not negative, and
    ''' finally uNDF %DM when the flag is on.
    ''' </summary>
    Private Sub CHO_B3_kd_Inputs_CHO_B3_kd_Inputs_Set(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHO_B3_kd_Calculator.CHO_B3_kd_Inputs_Set

        Dim FeedID As String

        Dim uNDF_For_CHO_C_Temp As Boolean
        Dim CHO_B3_kd_Temp As Single
        Dim CHO_C_perDM_Temp As Single

        ' The feed is identified by the calculator's own feed ID, which is then split into the
        ' four parts that Action__Edit_Feed needs.
        FeedID = CHO_B3_kd_Calculator.Fd.ID
        uNDF_For_CHO_C_Temp = CHO_B3_kd_Calculator.uNDF_For_CHO_C
        CHO_B3_kd_Temp = CHO_B3_kd_Calculator.CHO_B3_kd
        CHO_C_perDM_Temp = CHO_B3_kd_Calculator.CHO_C_perDM


        Dim FeedName_Temp As String
        Dim Source_Temp As String
        Dim SourceID_Temp As String
        Dim Mill_ID_Temp As String

        FeedName_Temp = GetFeedName(FeedID)
        Source_Temp = GetSource(FeedID)
        SourceID_Temp = GetSourceID(FeedID)
        Mill_ID_Temp = GetMill_ID(FeedID)

        ' Every edit goes through Action__Edit_Feed with the four identifying parts, a property
        ' name and the new value, using the same caller, 100 and flags each time.
        Action__Edit_Feed("Farm",
                          FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                          "uNDF_For_CHO_C", _
                          False, uNDF_For_CHO_C_Temp, _
                          Action_Caller.Farm_Feeds_Screen, 100, True, True)

        ' Without uNDF, one in-vitro dNDF value and its incubation hours are stored. CInt rounds
        ' the hours to the nearest integer with ties to even, so 30.5 becomes 30.
        If uNDF_For_CHO_C_Temp = False Then

            Dim dNDF_4om1x_Temp As Single
            Dim dNDF_In_Vitro_Hours_Temp As Integer

            dNDF_4om1x_Temp = CHO_B3_kd_Calculator.dNDF_x
            dNDF_In_Vitro_Hours_Temp = CInt(CHO_B3_kd_Calculator.dNDF_In_Vitro_Hours)

            Action__Edit_Feed("Farm",
                              FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                              "dNDF_x", _
                              -1, dNDF_4om1x_Temp, _
                              Action_Caller.Farm_Feeds_Screen, 100, True, True)

            Action__Edit_Feed("Farm",
                              FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                              "dNDF_In_Vitro_Hours", _
                              -1, dNDF_In_Vitro_Hours_Temp, _
                              Action_Caller.Farm_Feeds_Screen, 100, True, True)

        Else

            ' With uNDF, the stored time points depend on Forage: a value above 0 stores 30, 120
            ' and 240 h, while 0 or less stores 12, 72 and 120 h. The 120 h value is written in
            ' both cases.
            If CHO_B3_kd_Calculator.Fd.Forage > 0 Then

                Dim dNDF_30HR_Temp As Single
                Dim dNDF_120HR_Temp As Single
                Dim dNDF_240HR_Temp As Single

                dNDF_30HR_Temp = CHO_B3_kd_Calculator.dNDF_30HR
                dNDF_120HR_Temp = CHO_B3_kd_Calculator.dNDF_120HR
                dNDF_240HR_Temp = CHO_B3_kd_Calculator.dNDF_240HR


                Action__Edit_Feed("Farm",
                                  FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                                  "dNDF_30HR", _
                                  -1, dNDF_30HR_Temp, _
                                  Action_Caller.Farm_Feeds_Screen, 100, True, True)

                Action__Edit_Feed("Farm",
                                  FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                                  "dNDF_120HR", _
                                  -1, dNDF_120HR_Temp, _
                                  Action_Caller.Farm_Feeds_Screen, 100, True, True)

                Action__Edit_Feed("Farm",
                                  FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                                  "dNDF_240HR", _
                                  -1, dNDF_240HR_Temp, _
                                  Action_Caller.Farm_Feeds_Screen, 100, True, True)

            Else

                Dim dNDF_12HR_Temp As Single
                Dim dNDF_72HR_Temp As Single
                Dim dNDF_120HR_Temp As Single

                dNDF_12HR_Temp = CHO_B3_kd_Calculator.dNDF_12HR
                dNDF_72HR_Temp = CHO_B3_kd_Calculator.dNDF_72HR
                dNDF_120HR_Temp = CHO_B3_kd_Calculator.dNDF_120HR


                Action__Edit_Feed("Farm",
                                  FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                                  "dNDF_12HR", _
                                  -1, dNDF_12HR_Temp, _
                                  Action_Caller.Farm_Feeds_Screen, 100, True, True)

                Action__Edit_Feed("Farm",
                                  FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                                  "dNDF_72HR", _
                                  -1, dNDF_72HR_Temp, _
                                  Action_Caller.Farm_Feeds_Screen, 100, True, True)

                Action__Edit_Feed("Farm",
                                  FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                                  "dNDF_120HR", _
                                  -1, dNDF_120HR_Temp, _
                                  Action_Caller.Farm_Feeds_Screen, 100, True, True)

            End If

        End If

        ' A negative kd is not written, so the stored kd stays as it was; zero is still written.
        If CHO_B3_kd_Temp >= 0 Then

            Action__Edit_Feed("Farm",
                              FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                              "CHO-B3 kd (%/hr)", _
                              -1, CHO_B3_kd_Temp, _
                              Action_Caller.Farm_Feeds_Screen, 100, True, True)
        End If

        ' uNDF %DM is taken from the calculator's CHO_C_perDM and written only when the feed uses
        ' uNDF.
        If uNDF_For_CHO_C_Temp = True Then

            Action__Edit_Feed("Farm",
                              FeedName_Temp, Source_Temp, SourceID_Temp, Mill_ID_Temp,
                              "uNDF (%DM)", _
                              -1, CHO_C_perDM_Temp, _
                              Action_Caller.Farm_Feeds_Screen, 100, True, True)

        End If

    End Sub

    Private Sub tbtnDeleteFeed_Click(sender As System.Object, e As System.EventArgs) Handles tbtnDeleteFeed.Click

        Dim FeedID As String

        FeedID = CType(CType(sender, ButtonItem).Tag, String)

        Delete_Feed(FeedID)
    End Sub

    ''' <summary>
    ''' Removes a feed from the farm after confirmation. A blank or whitespace-only ID returns
    ''' silently.
    ''' </summary>
    Private Sub Delete_Feed(FeedID As String)

        If Trim(FeedID) = "" Then
            Exit Sub
        End If
        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        FeedName = GetFeedName(FeedID)
        Source = GetSource(FeedID)
        SourceID = GetSourceID(FeedID)
        Mill_ID = GetMill_ID(FeedID)
        Dim Composites_Using_Feed As List(Of String)
        ' The recipes that use the feed decide the prompt: one recipe is named inline, and several
        ' are listed one per tab-indented line.
        Composites_Using_Feed = FarmDB_Get_Recipes_with_FeedID(FeedName, Source, SourceID, Mill_ID)
        Dim Conf_Message As String = ""
        ' A feed in use always asks for confirmation whatever ConfirmFeedRemoval says; an unused
        ' feed asks only when that setting is on.
        If Composites_Using_Feed.Count > 0 Then
            If Composites_Using_Feed.Count = 1 Then
                Conf_Message = RM.GetString("Feeds_Recipe_In_Use_1") & "'" & FeedName & "' " &
                               RM.GetString("Feeds_Recipe_In_Use_2") & " '" & Composites_Using_Feed(0) & "' " &
                               RM.GetString("Feeds_Recipe_In_Use_3") & vbNewLine &
                               RM.GetString("Are you sure you wish to remove it from both the farm and this recipe?")
                If MsgBox(Conf_Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel,
                            RM.GetString("Confirm Farm Feed Removal")) = MsgBoxResult.Cancel Then Exit Sub
            Else
                Conf_Message = RM.GetString("This feed is currently used in the following recipes:") & " " & vbNewLine & vbNewLine
                For j As Integer = 0 To Composites_Using_Feed.Count - 1
                    Conf_Message = Conf_Message & vbTab & Composites_Using_Feed(j) & vbNewLine
                Next
                Conf_Message = Conf_Message & vbNewLine &
                               RM.GetString("Are you sure you wish to remove it from both the farm and these recipes?")
                If MsgBox(Conf_Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel,
                            RM.GetString("Confirm Farm Feed Removal")) = MsgBoxResult.Cancel Then Exit Sub
            End If
        ElseIf My.Settings.ConfirmFeedRemoval = True Then
            Conf_Message = RM.GetString("Feeds_Recipe_Removal_1") & " '" & FeedName & "' " &
                            RM.GetString("Feeds_Recipe_Removal_2")
            If MsgBox(Conf_Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel,
                            RM.GetString("Confirm Farm Feed Removal")) = MsgBoxResult.Cancel Then Exit Sub
        End If

        ' Cancel on any prompt has already returned, so reaching this point means deletion goes
        ' ahead.
        Action__Delete_Feed("Farm",
                           FeedName, Source, SourceID, Mill_ID,
                           Action_Caller.Farm_Feeds_Screen,
                           True)
        ' The copy, delete and calculate buttons are reset with Nothing instead of a list of feed
        ' IDs.
        Call Me.SetUp_Copy_Delete_Calculate_Buttons(Nothing)
    End Sub

    ''' <summary>
    ''' Copies the feed whose ID is in the clicked button's Tag under a new name with the user's
    ''' source. Water feeds are refused.
    ''' </summary>
    Private Sub tbtnCopyFeed_Click(sender As System.Object, e As System.EventArgs) Handles tbtnCopyFeed.Click

        Dim FeedID As String
        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String

        Dim NewFeedName As String
        Dim IsValid As Boolean

        FeedID = CType(CType(sender, ButtonItem).Tag, String)

        If Trim(FeedID) = "" Then
            Exit Sub
        End If

        FeedName = GetFeedName(FeedID)
        Source = GetSource(FeedID)
        SourceID = GetSourceID(FeedID)
        Mill_ID = GetMill_ID(FeedID)

        NewFeedName = ""
        IsValid = False

        ' A source ID of exactly "WATER" marks a water source, which is managed on another screen.
        If SourceID = "WATER" Then

            MsgBox(RM.GetString("Water Sources cannot be copied.") & "  " &
                   RM.GetString("Please go to the Water Sources screen to manage all water feeds."),
                   MsgBoxStyle.Information, RM.GetString("Cannot Copy Water Source"))

            Exit Sub

        Else

            ' The prompt repeats until IsValidFeedName accepts the entry. Cancelling InputBox
            ' returns an empty string, and an empty name is ignored below.
            Do Until IsValid = True

                NewFeedName = InputBox(RM.GetString("mnuCopyFeed_1") & " ",
                                       RM.GetString("EnterNewFeedName"), FeedName)
                IsValid = IsValidFeedName(NewFeedName, False)

                If IsValid = False Then MsgBox(RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf &
                                                RM.GetString("Please select another."),
                                                MsgBoxStyle.Information, RM.GetString("Invalid Feed Name"))
            Loop

            Dim UserID_Temp As String
            Dim SourceID_Temp As String

            UserID_Temp = My.Settings.UserID
            SourceID_Temp = SourceID

            ' Nothing is copied when the name is unchanged or empty. For example, accepting the
            ' suggested original name makes no copy.
            If NewFeedName <> FeedName Then
                If NewFeedName <> "" Then
                    ' The copy keeps source ID and mill ID but takes the user's ID as source, so
                    ' the new feed belongs to the user.
                    Action__Copy_Feed("Farm",
                                      FeedName, Source, SourceID, Mill_ID,
                                      NewFeedName, UserID_Temp, SourceID_Temp, Mill_ID,
                                      Action_Caller.Farm_Feeds_Screen, True)
                    Call Me.SetUp_Copy_Delete_Calculate_Buttons(Nothing)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies from the context menu following the same rules as tbtnCopyFeed_Click, but takes the
    ''' feed from selFeedID.
    ''' </summary>
    Private Sub con_tsmCopyFeed_Click(sender As System.Object, e As System.EventArgs) Handles con_tsmCopyFeed.Click

        Dim IDParts() As String
        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String

        Dim NewFeedName As String
        Dim IsValid As Boolean

        ' The ID is split on hyphens, and parts 0 to 3 are used as name, source, source ID and
        ' mill ID; for example "A-B-C-D" gives name A, source B, source ID C and mill ID D.
        IDParts = selFeedID.Split("-"c)
        FeedName = IDParts(0)
        Source = IDParts(1)
        SourceID = IDParts(2)
        Mill_ID = IDParts(3)

        NewFeedName = ""
        IsValid = False

        If SourceID = "WATER" Then

            MsgBox(RM.GetString("Water Sources cannot be copied.") & "  " &
                   RM.GetString("Please go to the Water Sources screen to manage all water feeds."),
                   MsgBoxStyle.Information, RM.GetString("Cannot Copy Water Source"))

            Exit Sub

        Else

            Do Until IsValid = True

                NewFeedName = InputBox(RM.GetString("mnuCopyFeed_1") & " ",
                                       RM.GetString("Enter New Feed Name"), FeedName)
                IsValid = IsValidFeedName(NewFeedName, False)

                If IsValid = False Then MsgBox(RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf &
                                                RM.GetString("Please select another."),
                                                MsgBoxStyle.Information, RM.GetString("Invalid Feed Name"))
            Loop

            Dim UserID_Temp As String
            Dim SourceID_Temp As String

            UserID_Temp = My.Settings.UserID
            SourceID_Temp = SourceID

            If NewFeedName <> FeedName Then

                If NewFeedName <> "" Then

                    Action__Copy_Feed("Farm",
                                      FeedName, Source, SourceID, Mill_ID,
                                      NewFeedName, UserID_Temp, SourceID_Temp, Mill_ID,
                                      Action_Caller.Farm_Feeds_Screen, True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlocks the selected feed by renaming its source to the user's ID and marking the user as
    ''' last editor. Nothing happens when the feed is already the user's, and a message is shown
    ''' when its Unlockable flag is False.
    ''' </summary>
    Private Sub con_tsmUnlockFeed_Click(sender As System.Object, e As System.EventArgs) Handles con_tsmUnlockFeed.Click

        If selFeedID <> "" Then
            Dim selFeed As Fd = Farm(selFeedID)
        End If

        If My.Settings.UserID <> Farm(selFeedID).Source Then

            If Farm(selFeedID).Unlockable = True Then

                If My.Settings.ConfirmFeedUnlocking = True Then
                    If MsgBox(RM.GetString("UnlockFeedMsg") & "  " &
                              RM.GetString("Do you wish to continue?"),
                              MsgBoxStyle.Question + MsgBoxStyle.OkCancel, RM.GetString("ConfirmFeedUnlocking")) =
                                  MsgBoxResult.Cancel Then Exit Sub
                End If

                Dim FeedName As String
                Dim Source As String
                Dim UserID As String
                Dim UserName As String
                Dim SourceID As String
                Dim Mill_ID As String

                FeedName = GetFeedName(selFeedID)
                Source = GetSource(selFeedID)

                UserID = My.Settings.UserID
                UserName = My.Settings.UserName

                SourceID = GetSourceID(selFeedID)
                Mill_ID = GetMill_ID(selFeedID)

                ' Stops if the renamed ID would match a feed already on the farm.
                If Farm.FeedIDs.Contains(GetFeedID(FeedName, UserID, SourceID, Mill_ID)) = True Then
                    MsgBox(RM.GetString("An unlocked version of this feed already exists on this farm."),
                            MsgBoxStyle.Information, RM.GetString("Cannot Edit Feed"))
                    Exit Sub
                End If

                Dim FeedTransfers_Source As String
                Dim LastEditedBy As String

                FeedTransfers_Source = My.Settings.FeedTransfers_Source

                ' Read from the feed under its current ID before the rename changes that ID.
                LastEditedBy = Farm(selFeedID).LastEditedBy

                ' The rename must come first, because the following "Edited By" edit addresses the
                ' feed by the user's ID. The edit records UserName, with the previous LastEditedBy
                ' passed alongside it.
                Try
                    Action__Rename_Feed("Farm",
                                        FeedName, Source, SourceID, Mill_ID,
                                        FeedName, UserID, SourceID, Mill_ID,
                                        Action_Caller.Farm_Feeds_Screen, True, True)

                    ' set last edited by

                    Action__Edit_Feed("Farm",
                                      FeedName, UserID, SourceID, Mill_ID,
                                      "Edited By", LastEditedBy, UserName,
                                      Action_Caller.Farm_Feeds_Screen, 100, True, True)

                Catch ex As Exception
                    ' Any exception from either step is reported with its message, and SetUp
                    ' rebuilds the screen.
                    MsgBox(RM.GetString("con_tsmUnlockFeed_1") & vbCrLf &
                           RM.GetString("Reason") & "  " & ex.Message,
                           MsgBoxStyle.Information, RM.GetString("Feed Unlock Failed"))
                    Call SetUp()
                End Try

            Else

                MsgBox(RM.GetString("This feed cannot be unlocked."),
                       MsgBoxStyle.Information, RM.GetString("Cannot Unlock Feed"))

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets or removes a feed password depending on the clicked menu item's text. Text equal to the
    ''' localized "Password Protect Feed" sets a password, and any other text removes the current
    ''' one.
    ''' </summary>
    Private Sub con_tsmPwdProtectFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmPwdProtectFeed.Click

        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String

        FeedName = GetFeedName(selFeedID)
        Source = GetSource(selFeedID)
        SourceID = GetSourceID(selFeedID)
        Mill_ID = GetMill_ID(selFeedID)

        Dim FeedID As String

        FeedID = selFeedID

        Dim Action As String = CType(sender, ToolStripMenuItem).Text

        Dim EnteredPwd_Correct As Boolean = False
        Dim CurPwd As String = ""

        CurPwd = Farm(FeedID).PWD

        Dim sf As Fd = Farm(FeedID)

        ' A feed without a password may be protected only by its owner. A feed that already has a
        ' password may go to either branch whatever its source.
        If CurPwd = "" AndAlso Source <> My.Settings.UserID Then

            MsgBox(RM.GetString("con_tsmPwdProtectFeed_1"), MsgBoxStyle.Information, RM.GetString("CannotPasswordProtectFeed"))

        Else

            If Action = RM.GetString("Password Protect Feed") Then

                Dim FeedPwd As String
                Dim FeedPwd_Hash As String


                ' The stored value is the hash; only the plain password goes to Add_Feed_Password.
                FeedPwd = Get_Feed_Password()
                FeedPwd_Hash = GetFeedPasswordHash(FeedPwd)


                ' An empty password, such as from a create dialog closed without creating one,
                ' leaves the feed unchanged.
                If FeedPwd <> "" Then

                    Action__Set_Feed_Password(FeedName, Source, SourceID, Mill_ID,
                                              "", FeedPwd_Hash,
                                              Action_Caller.Farm_Feeds_Screen, True)

                    Call Add_Feed_Password(FeedPwd)

                End If

            Else

                ' Cleared so that a dialog closed without raising PasswordEntered gives an empty
                ' entry and ends the command.
                EnteredPwd = ""

                EnteredPwd_Correct = False

                ' Loops until the entered password's hash equals the stored hash. An empty entry,
                ' or "CANCEL" in any letter case, leaves without change, and a wrong entry shows a
                ' message and asks again.
                While EnteredPwd_Correct = False

                    dlgIP = New frmInputPassword(RM.GetString("Feed Password"))

                    dlgIP.ShowDialog()

                    If EnteredPwd = "" Then

                        Exit Sub

                    Else

                        Dim FeedPwd_Hash As String

                        FeedPwd_Hash = GetFeedPasswordHash(EnteredPwd)

                        If FeedPwd_Hash = CurPwd Then

                            EnteredPwd_Correct = True

                        ElseIf EnteredPwd.ToUpper = "CANCEL" Then

                            Exit Sub

                        Else

                            MsgBox(RM.GetString("con_tsmPwdProtectFeed_2"), MsgBoxStyle.Information, RM.GetString("Invalid Password"))

                            EnteredPwd_Correct = False

                        End If
                    End If

                End While

                ' Passing the current hash as old value and an empty string as new value removes
                ' the protection.
                Action__Set_Feed_Password(FeedName, Source, SourceID, Mill_ID,
                                          CurPwd, "",
                                          Action_Caller.Farm_Feeds_Screen, True)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the primary feed password when UsePrimaryPasswordByDefault is on and that password
    ''' is not empty. Otherwise it returns what the create dialog reported, or an empty string if
    ''' the dialog closed without raising PasswordCreated, because EnteredPwd is cleared first.
    ''' </summary>
    Private Function Get_Feed_Password() As String


        EnteredPwd = ""

        Dim FeedPwd As String

        If My.Settings.UsePrimaryPasswordByDefault = True And
            My.Settings.PrimaryFeedPassword <> "" Then

            FeedPwd = My.Settings.PrimaryFeedPassword

        Else

            dlgCP = New frmCreatePassword("Feed Password")

            dlgCP.ShowDialog()

            FeedPwd = EnteredPwd

        End If

        Return FeedPwd

    End Function

    ''' <summary>
    ''' These two handlers are the only places in this code where dialog passwords reach EnteredPwd.
    ''' </summary>
    Private Sub dlgCP_PasswordCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgCP.PasswordCreated
        EnteredPwd = dlgCP.Password
    End Sub

    Private Sub dlgIP_PasswordEntered(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgIP.PasswordEntered
        EnteredPwd = dlgIP.Password
    End Sub

    Private Sub con_tsmReorderFarmFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmReorderFarmFeeds.Click

        Dim dlg As frmReorderFarmFeeds
        dlg = New frmReorderFarmFeeds
        dlg.ShowDialog()


        ' After reordering, whichever view the FarmFeeds_View_Option_Simple setting selects is
        ' rebuilt so it shows the new order.
        If My.Settings.FarmFeeds_View_Option_Simple = True Then
            Call SetUp_Feeds_Simple_View()
        Else
            Call SetUp_Feeds_Expanded_View()
        End If
    End Sub

    ''' <summary>
    ''' Shows an analysis report for the selected feed: a single-feed report loaded with
    ''' FarmDB_Get_Singleton_Feed, or a composite report built from FarmDB_Get_Composite.
    ''' </summary>
    Private Sub con_tsmCreateAnalysisReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmCreateAnalysisReport.Click

        If selFeedID <> "" Then

            If Farm(selFeedID).IsComposite = False Then

                dlgFA_Report = New frmFeedAnalysisReport

                dlgFA_Report.Feed = FarmDB_Get_Singleton_Feed(Farm(selFeedID), Nothing)
                ' The single-feed dialog receives the form's Doc and ppdFeedAnalysis before SetUp,
                ' so it prepares its report with them.
                dlgFA_Report.Doc = Doc
                dlgFA_Report.ppdFeedAnalysis = ppdFeedAnalysis
                dlgFA_Report.SetUp()
                dlgFA_Report.ShowDialog()

                dlgFA_Report = Nothing

            Else

                Dim Comp As clsComposite

                Comp = FarmDB_Get_Composite(Farm(selFeedID), Nothing)

                dlgCA_Report = New frmCompositeAnalysisReport(Comp)

                dlgCA_Report.SetUp()
                dlgCA_Report.ShowDialog()

                ' After the composite report closes, the form's preview hides its outline and is
                ' brought to the front.
                ppdFeedAnalysis.PreviewOutlineView.Visible = False
                ppdFeedAnalysis.BringToFront()

                dlgCA_Report = Nothing

            End If

            ' Feed notes are refreshed after either kind of report.
            Call SetUp_Feed_Notes()
        End If

    End Sub

    ''' <summary>
    ''' Exports the selected feed to a binary file, using the single-feed or the composite save
    ''' routine according to IsComposite.
    ''' </summary>
    Private Sub con_tsmCreateBinaryFile_Click(sender As System.Object, e As System.EventArgs) Handles con_tsmCreateBinaryFile.Click

        If selFeedID <> "" Then

            If Farm(selFeedID).IsComposite = False Then

                Save_Feed_As_Binary_File(FarmDB_Get_Singleton_Feed(Farm(selFeedID), Nothing))

            Else

                Dim Comp As clsComposite

                Comp = FarmDB_Get_Composite(Farm(selFeedID), Nothing)

                Save_Composite_As_Binary_File(Comp)


            End If
        End If

    End Sub

    ''' <summary>
    ''' Called when a feed has been added. For "Farm", the feed is added to the screen, the screen
    ''' is reformatted and the buttons are reset. Any other location only sets Reset_Feedbanks to
    ''' True.
    ''' </summary>
    Public Sub Feed_Added(FeedLocation As String, FeedID As String)

        If FeedLocation = "Farm" Then

            Call Add_Farm_Feed(FeedID)
            Call Format_Screen()
            Call SetUp_Copy_Delete_Calculate_Buttons(Nothing)

        Else

            Reset_Feedbanks = True

        End If

    End Sub

End Class

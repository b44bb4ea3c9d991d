' Handles the mix-management commands of the mixes form: creating, copying, renaming, deleting and
' reordering mixes, reordering and removing feeds inside the current mix, and switching the mix
' price between computed and hand-entered. Most handlers work on the shared Mix object, with
' Mix_ID_List and cboMixFeeds holding the list of mixes side by side. Rename, feed reorder and
' feed removal only change the in-memory Mix, then set Edits_Made and enable Save Changes and
' Reset. Create, copy, delete and price changes call their Action__ routines at once. The
' SettingUp flag stops value-changed handlers from reacting while controls are filled in code.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.LogLevel
Imports FarPoint.Win.Spread
Imports DevComponents.DotNetBar
Imports System.Math

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a new, empty mix after the user names it, then reloads the screen with that mix
    ''' selected.
    ''' </summary>
    Private Sub tbtnCreateMix_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles tbtnCreateMix.Click, tbtnMnuCreateMix.Click

        ' The discard prompt only appears when Edits_Made is True, because OrElse skips the MsgBox
        ' otherwise. Any answer other than Cancel lets creation go ahead.
        If (Edits_Made = False) OrElse (MsgBox(RM.GetString("Edits made to the structure of the current mix have not been saved and will be lost.") & vbCrLf & vbCrLf & RM.GetString("Do you want to continue?"), MsgBoxStyle.Critical + vbQuestion + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, RM.GetString("Ignore Changes to Mix?")) <> vbCancel) Then

            Dim strMixName As String = InputBox(RM.GetString("Enter the name of this new mix:"), RM.GetString("Create New Mix"))

            ' A blank or whitespace-only name ends the handler without a message. Cancel on the
            ' InputBox returns an empty string, so it ends here too.
            If (Trim(strMixName) = "") = False Then
                If Farm.FeedIDs.Contains(strMixName) Then
                    MsgBox(RM.GetString("A mix with this name already exists.") & "  " & RM.GetString("Please try again."), vbInformation + vbOKOnly, RM.GetString("Invalid Mix Name"))
                    Exit Sub
                ElseIf (IsValidFeedName(strMixName, True) = False) Then
                    MsgBox(RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf & RM.GetString("Please select another."), vbInformation + vbOKOnly, RM.GetString("Invalid Mix Name"))
                Else

                    Dim strSource As String = My.Settings.UserID 'UserID 
                    Dim strSourceID As String = ""
                    Dim strMillID As String = DefaultMillID  'DefaultMill
                    strMixName = Trim(strMixName)
                    ' The source ID is "C" followed by the two-digit day, hour and minute. For
                    ' example, a mix created on the 5th at 09:07 gets "C050907".
                    strSourceID = "C" & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00")
                    ' The ID is derived from the same four values that are passed to the new
                    ' clsComposite, so New_Mix_ID names the mix that was just transferred and
                    ' SetUp can select it.
                    Dim New_Mix_ID As String = GetFeedID(strMixName, strSource, strSourceID, strMillID)

                    Action__Transfer_Feed_To_Farm(New clsComposite(strMixName, strSource, strSourceID, strMillID), Action_Caller.Composites_Screen, False, True)

                    ' Edits_Made is cleared before SetUp, because the user has already agreed to
                    ' drop the earlier unsaved edits.
                    Edits_Made = False
                    SetUp(New_Mix_ID, False)

                    ' PerformClick runs btnImport's own Click handler exactly as a user click
                    ' would, but only while its Tag reads "FALSE".
                    If btnImport.Tag = "FALSE" Then btnImport.PerformClick()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current mix under a new name. Padlocked mixes, and mixes that are or contain
    ''' password-protected feeds, are refused.
    ''' </summary>
    Private Sub tbtnMnuCopyMix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnMnuCopyMix.Click

        If IsNothing(Mix) = False Then

            ' The suggested name is "Copy of" plus the current name. The copy keeps the original
            ' SourceID and Mill_ID but takes the current user ID as its source.
            Dim Name As String = RM.GetString("Copy of") & " " & Mix.Name, oldName As String = Mix.Name, Source As String = Mix.Source, UserID As String = My.Settings.UserID, SourceID As String = Mix.SourceID, oldSourceID As String = SourceID, Mill_ID As String = Mix.Mill_ID
            Dim NameOK As Boolean = False

            ' The loop repeats until a name is both unused and valid. A blank entry or Cancel
            ' leaves the handler without copying.
            Do While NameOK = False

                'Ensure that mix is not padlocked.
                If Not Mix.Unlockable Then
                    MsgBox(RM.GetString("This mix is padlocked, so it cannot be copied."), MsgBoxStyle.Information, RM.GetString("Copy Mix"))
                    Exit Sub
                End If

                'Ensure mix is not a password-protected feed
                If Mix.Password <> "" Then

                    ' A password-protected mix is copied only when Feed_Password_Present accepts
                    ' its password. Otherwise the user is told and the handler exits.
                    If Feed_Password_Present(Mix.Password) = True Then

                    Else
                        'Should not happen.
                        MsgBox(RM.GetString("Password protected mixex cannot be copied."), MsgBoxStyle.Information, RM.GetString("Copy Mix"))
                        Exit Sub
                    End If
                Else
                    'Ensure mix does not contain a password-protected feed, as that would be a way for another farm's password to be compromised.
                    If Farm(Mix.ID).Has_PwdProtected_Feeds Then
                        MsgBox(RM.GetString("Password protected mixex cannot be copied."), MsgBoxStyle.Information, RM.GetString("Copy Mix"))
                        Exit Sub
                    End If

                End If

                ' The previous entry is offered as the default text, so a rejected name can be
                ' edited rather than retyped.
                Name = InputBox(RM.GetString("Enter New Mix Name") & ":", RM.GetString("Copy Mix"), Name)

                If Trim(Name) <> "" Then
                    If Farm.FeedIDs.Contains(Name) Then
                        MsgBox(RM.GetString("A mix with this name already exists.") & "  " & RM.GetString("Please try again."), vbInformation + vbOKOnly, RM.GetString("Invalid Mix Name"))
                    ElseIf (IsValidFeedName(Name, True) = False) Then
                        MsgBox(RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf & RM.GetString("Please select another."), vbInformation + vbOKOnly, RM.GetString("Invalid Mix Name"))
                    Else
                        NameOK = True
                    End If
                Else
                    Exit Sub
                End If

            Loop

            ' A copy is made only when the accepted name differs from the original name.
            If (Name <> oldName) AndAlso (Name <> "") Then

                ' The new ID is computed before the copy so that it can be added to the local
                ' lists straight after.
                Dim strNewMixID As String = GetFeedID(Name, UserID, SourceID, Mill_ID)
                Action__Copy_Feed("Farm", oldName, Source, oldSourceID, Mill_ID, Name, UserID, SourceID, Mill_ID, Action_Caller.Farm_Feeds_Screen, True)

                'add feed to mix ID List
                Dim Simplest_Mix As String = GetSimplestFeedID(strNewMixID)
                ' The new mix is listed with an "(UNFED)" marker after its simplest ID. It is
                ' appended to Mix_ID_List and cboMixFeeds in the same step, so an entry added here
                ' sits at the same position in both lists when they matched before.
                Dim txt As String = Simplest_Mix & "  (" & RM.GetString("UNFED") & ")"
                Mix_ID_List.Add(strNewMixID)
                cboMixFeeds.Items.Add(txt)
                MsgBox(RM.GetString("The mix was copied successfully."), vbInformation, RM.GetString("Copy Mix"))

            End If
        End If

    End Sub

    ''' <summary>
    ''' ReorderCompositesForm is a WithEvents field, so its MixReordered event reaches the handler
    ''' below while the dialog is open. The field is cleared once the dialog closes.
    ''' </summary>
    Private Sub tbtnReorderMixes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnReorderMixes.Click

        ReorderCompositesForm = New frmReorderComposites(Mix_ID_List)
        ReorderCompositesForm.ShowDialog()
        ReorderCompositesForm = Nothing

    End Sub

    ''' <summary>
    ''' Reloads the screen after a reorder and keeps the current selMix selected.
    ''' </summary>
    Private Sub ReorderCompositesForm_MixReordered(ByVal sender As Object, ByVal e As EventArgs) Handles ReorderCompositesForm.MixReordered
        SetUp(selMix, True)
    End Sub

    Private Sub tbtnExportMixes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnExportMixes.Click
        Dim ExportForm As New frmExportMixes
        ExportForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Renames the mix in memory only; the change becomes permanent when Save Changes runs, as the
    ''' closing message tells the user.
    ''' </summary>
    Private Sub tbtnRenameMix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnRenameMix.Click
        'Rename a Mix.

        If IsNothing(Mix) = False Then

            Dim strNewName As String = Mix.Name, oldName As String = Mix.Name, Source As String = Mix.Source, UserID As String = My.Settings.UserID, SourceID As String = Mix.SourceID, Mill_ID As String = Mix.Mill_ID
            Dim NameOK As Boolean = False

            Do While NameOK = False
                ' Unlike the copy prompt, no default text is offered, so the user types the full
                ' name.
                strNewName = InputBox(RM.GetString("Enter New Mix Name") & ":")

                If Trim(strNewName) = "" Then
                    Exit Sub
                Else
                    If Farm.FeedIDs.Contains(strNewName) Then
                        MsgBox(RM.GetString("A mix with this name already exists.") & "  " & RM.GetString("Please try again."), vbInformation + vbOKOnly, RM.GetString("Invalid Mix Name"))
                    ElseIf (IsValidFeedName(strNewName, True) = False) Then
                        MsgBox(RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf & RM.GetString("Please select another."), vbInformation + vbOKOnly, RM.GetString("Invalid Mix Name"))
                    Else
                        NameOK = True
                    End If
                End If
            Loop

            Mix.Name = strNewName
            ' Renaming also makes the current user the mix's source.
            Mix.Source = UserID
            Edits_Made = True
            btnSaveChanges.Enabled = True
            btnReset.Enabled = True

            MsgBox(RM.GetString("The mix name is now set to:") & "  " & strNewName & "." & vbCrLf & vbCrLf & RM.GetString("Click 'Save Changes' to make the change permanent."), vbInformation, RM.GetString("Rename Mix"))

        End If

    End Sub

    Private Sub tbtnReorderMixFeeds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnReorderMixFeeds.Click

        ' Reordering needs at least two feeds; with fewer, the click does nothing.
        If IsNothing(Mix) = False AndAlso Mix.Feeds.Count > 1 Then
            ' The dialog gets the mix and both batch sizes, and SetUp must run before ShowDialog.
            ' Its FeedsReordered event is handled below while it is open.
            dlgReorderFeeds = New frmReorderMixFeeds(Mix, BatchSize, BatchSize_DM_Basis)
            dlgReorderFeeds.SetUp()
            dlgReorderFeeds.ShowDialog()
        End If

    End Sub

    Private Sub dlgReorderFeeds_FeedsReordered(ByVal FeedIDs As List(Of String), ByVal Ranks As List(Of Integer)) Handles dlgReorderFeeds.FeedsReordered
        ' The grid is reordered first, then the mix itself, using the same IDs and ranks. The new
        ' order is stored through Save Changes, as any other edit of the mix.
        Reorder_Mix_Feeds(FeedIDs, Ranks)
        Mix.ReOrderFeeds(FeedIDs, Ranks)
        Edits_Made = True
        btnSaveChanges.Enabled = True
        btnReset.Enabled = True
    End Sub

    Private Sub tbtnRemoveMixFeeds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnRemoveMixFeeds.Click, tsmRemoveMultipleFeeds.Click

        ' When no mix is loaded, one is built from the database record for selMix. Any exception
        ' leaves Mix as Nothing, so the rest of the handler is skipped.
        If IsNothing(Mix) Then
            Try
                Mix = New clsComposite(FarmDB_Get_Composite(Farm(selMix), Nothing))
            Catch ex As Exception
                Mix = Nothing
            End Try
        End If

        If IsNothing(Mix) = False Then

            Dim strExistingIDs As New List(Of String), strFeedIDTypes As New List(Of String)

            ' Two parallel lists are built for the dialog, holding each ingredient's ID and a
            ' display type. Plain feeds show their localized FeedType, and nested composites show
            ' "Mix".
            If Mix.Feeds.Count > 0 Then
                For i As Integer = 0 To Mix.Feeds.Count - 1
                    strExistingIDs.Add(Mix.FeedID(i))
                    If TypeOf Mix.Feeds(i) Is clsFeed Then
                        strFeedIDTypes.Add(RM.GetString(CType(Mix.Feeds(i), clsFeed).FeedType))
                    Else
                        strFeedIDTypes.Add(RM.GetString("Mix"))
                    End If
                Next
            End If

            ' The list is reset before the dialog opens, so FeedsRemoved collects only the IDs
            ' chosen in this session.
            FeedIDs_To_Remove = New List(Of String)

            dlgRemove_Fds = New frmRemoveFeeds(strExistingIDs, strFeedIDTypes)
            dlgRemove_Fds.ShowDialog()
        End If

    End Sub

    Private Sub dlgRemove_Fds_FeedsRemoved(ByVal sender As Object, ByVal e As EventArgs) Handles dlgRemove_Fds.FeedsRemoved

        If dlgRemove_Fds.selected_FeedIDs.Count = 0 Then
            Exit Sub
        Else
            For i As Integer = 0 To dlgRemove_Fds.selected_FeedIDs.Count - 1
                FeedIDs_To_Remove.Add(dlgRemove_Fds.selected_FeedIDs(i))
            Next
        End If

        'Remove the Feed from the Mix
        If FeedIDs_To_Remove.Count = 0 Then Exit Sub

        ' Decompose fills MixIngList and MixPropList as parallel ingredient and proportion lists,
        ' starting from a Percent of 100.
        Dim Percent As Single = 100, strFeed As String, MixIngList As New ArrayList, MixPropList As New List(Of Single)
        Mix.Decompose(Percent, MixIngList, MixPropList)

        If MixIngList.Count = 0 Then Exit Sub

        For j As Integer = 0 To FeedIDs_To_Remove.Count - 1
            strFeed = FeedIDs_To_Remove(j)

            ' Each ID removes at most one ingredient, because Exit For stops at the first match.
            ' Both lists lose the same index, which keeps them parallel. An ID with no match
            ' leaves both lists unchanged.
            For x As Integer = 0 To MixIngList.Count - 1
                If TypeOf (MixIngList(x)) Is clsFeed Then
                    If CType(MixIngList(x), clsFeed).ID = strFeed Then
                        MixIngList.RemoveAt(x)
                        MixPropList.RemoveAt(x)
                        Exit For
                    End If
                ElseIf TypeOf (MixIngList(x)) Is clsComposite Then
                    If CType(MixIngList(x), clsComposite).ID = strFeed Then
                        MixIngList.RemoveAt(x)
                        MixPropList.RemoveAt(x)
                        Exit For
                    End If
                End If
            Next

            ' Remove_Float_Ingredient is called for every selected ID, whether or not a match was
            ' found in the ingredient list.
            Remove_Float_Ingredient(strFeed)
        Next

        Dim oldName As String = Mix.Name, Source As String = Mix.Source, SourceID As String = Mix.SourceID, Mill_ID As String = Mix.Mill_ID, strMixID As String = Mix.ID
        ' The remaining ingredients and their proportions are written back to the mix as
        ' dry-matter values.
        Mix.SetFeeds_DM(MixIngList, MixPropList)

        For Each strFeedID As String In FeedIDs_To_Remove
            Make_Feed_Available_For_Import(strFeedID)
        Next

        SetUp_Mix_Feeds_Grid()
        Size_Mix_Tab(False)

        ' The working cattle copies are reloaded from the database for the selected ration group,
        ' using the combo index into Locations and Cattle. Both copies start from the same record.
        ' With no group selected, the preview state is cleared.
        If cboRation.SelectedIndex >= 0 Then
            Dim iGrp As Integer = cboRation.SelectedIndex
            Dim grpLocation As String = Locations(iGrp)
            Dim grpCattle As String = Me.Cattle(iGrp)
            workingC = New clsCattle(FarmDB_Get_Cattle(grpLocation, grpCattle), "N/A", True)
            workingC_w_New_Mix = New clsCattle(FarmDB_Get_Cattle(grpLocation, grpCattle), "N/A", True)
        Else
            PreviewMixID = ""
            workingC = Nothing
            workingC_w_New_Mix = Nothing
        End If
        Edits_Made = True
        btnSaveChanges.Enabled = True
        btnReset.Enabled = True

        ' The dialog is closed only after the mix, grids and working cattle have been updated.
        dlgRemove_Fds.Close()

    End Sub

    Private Sub tbtnDeleteMix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnDeleteMix.Click
        ' Deleting is blocked while any recipe uses the mix. The blocking groups are listed in the
        ' message, joined by ", ".
        If IsNothing(Mix) = False Then

            'Ensure that composite is not assigned to an individual.
            Dim strUsers As String = "", iGrps As Integer = 0, grpName As String, found As Boolean = False
            If Farm.Recipes.Count > 0 Then
                For i As Integer = 0 To Farm.Recipes.Count - 1
                    grpName = Farm.Recipes.Item(i)
                    ' Each recipe in Farm.Recipes is loaded from the database and checked for
                    ' selMix, so the cost grows with the number of recipes.
                    If CType(FarmDB_Get_Recipe(Farm.Recipes(i)), clsRecipe).Composite_Present(selMix, Nothing) Then
                        found = True
                        If iGrps > 0 Then strUsers &= ", "
                        strUsers &= Farm.Recipes(i)
                        iGrps += 1
                    End If
                Next
            End If

            If found Then
                strUsers = strUsers.TrimEnd(","c, " "c)
                ' The singular or plural message is chosen from the count; one matching group
                ' produces the "used by the group" text.
                If iGrps = 1 Then
                    MsgBox(RM.GetString("This mix is currently used by the group:") & vbCrLf & vbCrLf & "   " + strUsers + "." & vbCrLf & vbCrLf & RM.GetString("Please remove it from this group's ration and try again."), vbInformation + vbOKOnly, RM.GetString("Cannot Delete Composite"))
                Else
                    MsgBox(RM.GetString("This mix is currently used by the following groups:") & vbCrLf & vbCrLf & "   " + strUsers + "." & vbCrLf & vbCrLf & RM.GetString("Please remove it from these groups' rations and try again."), vbInformation + vbOKOnly, RM.GetString("Cannot Delete Composite"))
                End If
                Exit Sub
            End If

            ' The confirmation appears only when the ConfirmFeedRemoval setting is on. Otherwise
            ' the mix is deleted at once.
            If My.Settings.ConfirmFeedRemoval Then
                Dim response As MsgBoxResult = MsgBox(RM.GetString("Are you sure you wish to delete the mix:") & " " & vbCrLf & vbCrLf & vbTab & selMix & "?" & vbCrLf & vbCrLf & RM.GetString("This action is NOT recoverable."), vbCritical + MsgBoxStyle.OkCancel, RM.GetString("Confirm Mix Delete"))
                If response = vbCancel Then Exit Sub
            End If

            ' After the delete, SetUp is called with an empty ID, so the screen reloads with no
            ' mix selected.
            Action__Delete_Feed("Farm", Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID, Action_Caller.Composites_Screen, True)
            'Call SetUp.
            SetUp("", False)

        End If
    End Sub

    ''' <summary>
    ''' Switches the mix price between hand-entered (IndependentWorkingPrice True) and computed from
    ''' its feeds (False). Cancel restores the checkbox state that was read.
    ''' </summary>
    Private Sub chkIndWorkingPrice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkIndWorkingPrice.Click
        If IsNothing(Mix) = False Then

            Dim oldName As String = Mix.Name, Source As String = Mix.Source, SourceID As String = Mix.SourceID, Mill_ID As String = Mix.Mill_ID
            ' IndWorkingPrice holds the flag's old value and IndWorkingPriceValue its new one.
            ' Both are passed to the action record as old and new.
            Dim IndWorkingPriceValue, IndWorkingPrice As Boolean

            'Change IWP value
            If chkIndWorkingPrice.Checked = False Then
                ' When Checked reads False, the user is offered the computed price; confirming
                ' sets IndependentWorkingPrice to False.
                If MsgBox(RM.GetString("Composites_IWP_TRUE_Msg_1") & RM.GetString("Composites_IWP_TRUE_Msg_2") & vbCrLf & vbCrLf & RM.GetString("Composites_IWP_TRUE_Msg_3") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?"), vbOKCancel + vbQuestion, RM.GetString("Compute Mix Price Automatically?")) = vbCancel Then
                    chkIndWorkingPrice.Checked = False
                    Exit Sub
                Else
                    IndWorkingPriceValue = False
                    IndWorkingPrice = True
                End If
            Else
                If MsgBox(RM.GetString("Composites_IWP_FALSE_Msg_1") & " " & RM.GetString("Composites_IWP_FALSE_Msg_2") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?"), vbOKCancel + vbQuestion, RM.GetString("Make Mix Price Editable?")) = vbCancel Then
                    chkIndWorkingPrice.Checked = True
                    Exit Sub
                Else
                    IndWorkingPriceValue = True
                    IndWorkingPrice = False
                End If
            End If

            'Set IWP.
            Mix.IndependentWorkingPrice = IndWorkingPriceValue

            ' SettingUp is raised so that filling nudPrice in code does not trigger
            ' nudPrice_ValueChanged. Afterwards the box is re-set from the mix, so it ends checked
            ' exactly when the price is computed.
            SettingUp = True
            ' The stored price is per-unit internally and shown through DisplayPerTon.
            nudPrice.Value = DisplayPerTon(Mix.WorkingPrice)
            If Mix.IndependentWorkingPrice Then
                chkIndWorkingPrice.Checked = False
                nudPrice.Enabled = True
            Else
                chkIndWorkingPrice.Checked = True
                nudPrice.Enabled = False
            End If
            SettingUp = False

            With Mix
                Action__Edit_Feed("Farm", .Name, .Source, .SourceID, .Mill_ID, "Independent Working Price", IndWorkingPrice, Mix.IndependentWorkingPrice, Action_Caller.Composites_Screen, 100, False, True)
            End With

            'If IWP is now False, add an action to preserve the old working price value in case the user changes his/her mind again.
            If Mix.IndependentWorkingPrice = False Then
                ' When the price becomes computed, an action records the current working price as
                ' both old and new value, so that figure is kept in the action list.
                Action__Edit_Feed("Farm", oldName, Source, SourceID, Mill_ID, "WorkingPrice", Mix.WorkingPrice, Mix.WorkingPrice, Action_Caller.Composites_Screen, 100, False, True)
            End If

            'Redo the fields and tabs as necessary.
            SetUp_Mix_Feeds_Grid()
            SetUp_Mix_Outputs()
            Size_Mix_Tab(False)

        End If
    End Sub

    ''' <summary>
    ''' Records a hand-entered mix price: the display value is converted back with RetrievePerTon,
    ''' stored on the mix and logged as an action.
    ''' </summary>
    Private Sub nudPrice_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudPrice.ValueChanged
        'Update Feed Price.
        'Add Action to data list.
        'Recompute/regrid.

        Static blnNowProcessing As Boolean = False

        ' The handler acts only outside SettingUp, with a mix loaded, in hand-entered price mode,
        ' and when no earlier call is still running.
        If SettingUp = False AndAlso IsNothing(Mix) = False AndAlso Mix.IndependentWorkingPrice AndAlso blnNowProcessing = False Then

            'Prevent Sub from running twice at the same time (one each as nud_Price_ValueChanged triggers on SelectText and LostFocus).
            blnNowProcessing = True

            'Get unaltered feed particulars.
            Dim Name As String = Mix.Name, Source As String = Mix.Source, SourceID As String = Mix.SourceID, Mill_ID As String = Mix.Mill_ID, oldValue, newValue As Single
            ' The old and new values are both in display units, so the action record compares like
            ' with like.
            oldValue = DisplayPerTon(Mix.WorkingPrice)
            newValue = CSng(nudPrice.Value)
            'Update the feed's Working Price.
            Mix.WorkingPrice = RetrievePerTon(newValue)
            'Add the action to the action list.
            Action__Edit_Feed("Farm", Name, Source, SourceID, Mill_ID, "Working Price", oldValue, newValue, Action_Caller.Composites_Screen, 100, True, True)

            'Retune the fields and tabs as necessary.
            SetUp_Mix_Feeds_Grid()
            Size_Mix_Tab(False)

            blnNowProcessing = False
        End If
    End Sub

    ''' <summary>
    ''' Resizes the grids of whichever tab is selected, chosen by the tab's Tag. It does nothing
    ''' while SettingUp is True or before the form has been shown.
    ''' </summary>
    Public Sub Format_Screen()

        If SettingUp OrElse FormShown = False Then Exit Sub

        'Format grids to size.

        Select Case tabMix.SelectedTab.Tag
            Case "Mix"
                Size_Mix_Tab(False)
                Exit Sub
            Case "Default Amounts"
                'Ensure that the Target row header is no narrower than the longest row label.
                Dim sv As SheetView = fpCompData.Sheets(0)
                Dim intLength As Integer = 0
                ' Only the first six row labels, rows 0 through 5, are measured.
                For i As Integer = 0 To 5
                    If sv.Rows(i).Label.Length > intLength Then intLength = sv.Rows(i).Label.Length
                Next
                ' The header width is the longest label's character count times the font size. For
                ' example, a 12-character label at a 9-point font gives a width of 108.
                sv.RowHeader.Columns(0).Width = 1 * intLength * fpCompData.Font.Size
                sv.Columns(0).Width = 1.05 * sv.Columns(0).GetPreferredWidth
                ' Columns 1 and 2 both get half of column 1's preferred width, scaled by 1.05. A
                ' preferred width of 200 gives each of them 105.
                sv.Columns(1).Width = 1.05 * sv.Columns(1).GetPreferredWidth / 2
                sv.Columns(2).Width = 1.05 * sv.Columns(1).GetPreferredWidth / 2
                sv = Nothing
                SetUp_Default_Amounts_Excess_Rows()
                AppearanceFunctions.ExtendColumn(fpCompData, 999, 0, False)
                Exit Sub
            Case "Optimizer"
                ' A Tag of "TRUE" on btnOutputs2 selects the outputs grid for sizing; any other
                ' value sizes the optimizer constraints grid.
                If btnOutputs2.Tag = "TRUE" Then
                    Size_Mix_Outputs(fpMixOutputs2)
                    Exit Sub
                Else
                    AppearanceFunctions.ExtendAllColumns(fpOptFCs, 0, Nothing, True, True)
                    SetUp_OptFCs_Excess_Rows()
                    AppearanceFunctions.ExtendColumn(fpOptFCs, 999, 0, False)
                End If
            Case "Preview"
                Size_Preview_Grids()
        End Select

    End Sub

    ''' <summary>
    ''' Adds a mix created elsewhere to this screen's lists. IDs already in Mix_ID_List are ignored,
    ''' so repeated calls do not duplicate entries.
    ''' </summary>
    Public Sub Mix_Added_From_Recipes(ByVal Feed_ID As String)
        If Mix_ID_List.Contains(Feed_ID) = False Then
            ' Unlike a copied mix, this entry is listed without the "(UNFED)" marker.
            cboMixFeeds.Items.Add(GetSimplestFeedID(Feed_ID))
            Mix_ID_List.Add(Feed_ID)
            ' Reordering mixes is enabled only once there are at least two mixes to order.
            If Mix_ID_List.Count > 1 Then
                tbtnReorderMixes.Enabled = True
            Else
                tbtnReorderMixes.Enabled = False
            End If
            SetUp_Feedbank_Feeds()
        End If
    End Sub

    Private Sub splMixes_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splMixes.SplitterMoved

        ' Splitter moves are ignored while the screen is being set up or before it is shown.
        If SettingUp OrElse FormShown = False Then Exit Sub

        Size_Mix_Tab(False)

    End Sub

    ''' <summary>
    ''' Rebuilds the template drop-down in this order: Manage, Create, a blank item, then, when
    ''' templates exist, an "Apply Without Values" header, every template, another blank item, an
    ''' "Apply With Values" header, and every template again.
    ''' </summary>
    Public Sub SetUp_MixOutputTemplatesList()

        'Populates the mix output templates drop-down list with the current list of templates.
        mod_MixOutputFunctions.Load_Mix_Output_Templates()

        ' Blank items and the two header items get no Click handler, so choosing them does
        ' nothing.
        Dim btnBlank As New ButtonItem
        btnBlank.Text = ""
        ' The sub-items are cleared first, so calling this method again replaces the menu instead
        ' of appending to it.
        cbtnMO_Templates.SubItems.Clear()

        Dim tsmManage As New ButtonItem
        tsmManage.Text = RM.GetString("Manage Mix Ouput Templates")
        tsmManage.Tag = "Manage Templates"
        cbtnMO_Templates.SubItems.Add(tsmManage)
        AddHandler tsmManage.Click, AddressOf tsmManageMOTemplates_Click

        Dim tsmCreate As New ButtonItem
        tsmCreate.Text = RM.GetString("Create Template From Existing Outputs")
        tsmCreate.Tag = "Create Template"
        cbtnMO_Templates.SubItems.Add(tsmCreate)
        AddHandler tsmCreate.Click, AddressOf tsmCreateMOTemplate_Click

        cbtnMO_Templates.SubItems.Add(btnBlank)

        If MO_Templates.Count > 0 Then

            Dim tsmBlank As New ButtonItem
            tsmBlank.Text = "*** " & RM.GetString("Apply Without Values") & " ***"
            cbtnMO_Templates.SubItems.Add(tsmBlank)

            For i As Integer = 0 To MO_Templates.Count - 1
                Dim tsmTemplate As New ButtonItem
                ' Both template groups share the same text and the same click handler. Their Tags
                ' differ only by this appended suffix, which is what tells the two groups apart.
                tsmTemplate.Tag = MO_Templates(i).Name & "^&*!!!"
                tsmTemplate.Text = MO_Templates(i).Name
                cbtnMO_Templates.SubItems.Add(tsmTemplate)
                AddHandler tsmTemplate.Click, AddressOf tsmApplyMOTemplate_Click
            Next

            Dim tsmBlank2 As New ButtonItem
            tsmBlank2.Text = ""
            cbtnMO_Templates.SubItems.Add(tsmBlank2)

            Dim tsmValued As New ButtonItem
            tsmValued.Text = "*** " & RM.GetString("Apply With Values") & " ***"
            cbtnMO_Templates.SubItems.Add(tsmValued)

            For i As Integer = 0 To MO_Templates.Count - 1
                Dim tsmTemplate As New ButtonItem
                tsmTemplate.Tag = MO_Templates(i).Name
                tsmTemplate.Text = MO_Templates(i).Name
                cbtnMO_Templates.SubItems.Add(tsmTemplate)
                AddHandler tsmTemplate.Click, AddressOf tsmApplyMOTemplate_Click
            Next

        End If

    End Sub

End Class

Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmComposites
    Inherits System.Windows.Forms.Form

#Region "Private variables"

    '-selComp contains the selected Composite ID

    '-the weight, in pounds, of the 100% A.F. used in the Recipe grid
    '   (defaults to 100, adjustable by user)
    '-the following variable is true when automatically setting up a form
    '-selFeedID contains the selected Composite's constituent feed's ID"
    '-CompID_List simply contains a List of composite IDs
    '-Comp is the clsComposite object used in this screen
    '-the IDs of the feeds to be removed from the Composite
    Private FeedIDs_To_Remove As List(Of String)
    '-the dialog used to remove multiple feeds

#End Region

#Region "Sheet Analysis"

    Private dlgCA_Report As frmCompositeAnalysisReport


#End Region

    ''' <summary>
    ''' The checkbox shows the inverse of IndependentWorkingPrice: unchecked means the price is
    ''' typed in and nudPrice is editable. This handler asks for confirmation, records the change as
    ''' an action, and then redraws the price controls.
    ''' </summary>
    Private Sub chkIndWorkingPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndWorkingPrice.Click
        'only continue if a selection has been made
        '   (i.e. if the selected item is not null)
        If Not IsNothing(Comp) Then

            '-simply store the composite attributes as variables 'cause
            '   I'll be using them several times.
            Dim feedName As String = Comp.Name
            Dim Source As String = Comp.Source
            Dim SourceID As String = Comp.SourceID
            Dim Mill_ID As String = Comp.Mill_ID

            Dim newValue As Boolean
            Dim oldValue As Boolean

            '-confirm the change with the user before continuing.
            If chkIndWorkingPrice.Checked = False Then

                ' Cancel leaves before any action is recorded, so the checkbox has to be put back
                ' by hand inside the If.
                If MsgBox(RM.GetString("Composites_IWP_TRUE_Msg_1") &
                       RM.GetString("Composites_IWP_TRUE_Msg_2") & "  " &
                       vbNewLine &
                       RM.GetString("Composites_IWP_TRUE_Msg_3") & vbNewLine & vbNewLine &
                       RM.GetString("Do you wish to continue?"),
                       MsgBoxStyle.OkCancel + MsgBoxStyle.Question,
                       RM.GetString("Compute Composite Price Automatically?")) = MsgBoxResult.Cancel Then

                    '-if user cancels, set the checkbox back to the prior state 
                    '   and then leave this method.
                    chkIndWorkingPrice.Checked = False 'must be done BEFORE EXIT SUB!!!
                    Exit Sub

                End If

                ' These two values are the only outcome of the confirmation; the edit call below
                ' is passed newValue first and oldValue second.
                oldValue = False
                newValue = True

            Else

                '-SAME AS ABOVE, but in reverse.
                If MsgBox(RM.GetString("Composites_IWP_FALSE_Msg_1") & " " &
                       RM.GetString("Composites_IWP_FALSE_Msg_2") & vbNewLine & vbNewLine &
                       RM.GetString("Do you wish to continue?"),
                       MsgBoxStyle.OkCancel + MsgBoxStyle.Question,
                       RM.GetString("Make Mix Price Editable?")) = MsgBoxResult.Cancel Then

                    chkIndWorkingPrice.Checked = True 'must be done BEFORE EXIT SUB!!!
                    Exit Sub

                End If

                oldValue = True
                newValue = False

            End If

            '-EDIT FEED:IndependentWorkingPrice

            Call Action__Edit_Feed( _
                    "Farm", _
                    feedName, _
                    Source, _
                    SourceID, _
                    Mill_ID, _
                    "Independent Working Price", _
                    newValue, _
                    oldValue, _
                    Action_Caller.Composites_Screen, _
                    100.0F, _
                    True, _
                    True)
            ' The in-memory object is set directly here, and the block below reads this property
            ' to choose the checkbox and price-box state.
            Comp.IndependentWorkingPrice = oldValue

            'now, set the working price to the current composite's price
            SettingUp = True
            ' SettingUp is raised first, so nudPrice_ValueChanged ignores this assignment and does
            ' not record a second Working Price edit.
            nudPrice.Value = DisplayPerTon(Comp.WorkingPrice)
            ' Independent price on gives an unchecked box and an editable price; off gives a
            ' checked box and a locked price.
            If Comp.IndependentWorkingPrice = True Then
                chkIndWorkingPrice.Checked = False
                nudPrice.Enabled = True
            Else
                chkIndWorkingPrice.Checked = True
                nudPrice.Enabled = False
            End If
            ' This must be cleared again, or every later user change to the price would be
            ' ignored.
            SettingUp = False

            '-ALSO, we must update the mix's working price, based on its new value.
            '   but this is only necessary if the independent working price has been deactivated!
            If oldValue = False Then

                ' The current WorkingPrice is passed as both the old and the new value, and the
                ' first Boolean flag is False here, unlike the other edit calls.
                Call Action__Edit_Feed( _
                            "Farm", _
                            feedName, _
                            Source, _
                            SourceID, _
                            Mill_ID, _
                            "WorkingPrice", _
                            Comp.WorkingPrice, _
                            Comp.WorkingPrice, _
                            Action_Caller.Composites_Screen, _
                            100.0F, _
                            False, _
                            True)

            End If
        End If
    End Sub
    ''' <summary>
    ''' A price edit is recorded only when the user changes the value (SettingUp False), a mix is
    ''' loaded, and its price is independent. Otherwise the change is only shown.
    ''' </summary>
    Private Sub nudPrice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPrice.ValueChanged
        If SettingUp = False Then

            '-only continue if a selection has been made
            '   (i.e. if the selected item is not null)
            If Not IsNothing(Comp) Then

                'then only continue if the Independent Working Price property is set to TRUE:
                If Comp.IndependentWorkingPrice = True Then

                    '-simply store the old and new NUD values as variables
                    Dim feedName As String = Comp.Name
                    Dim Source As String = Comp.Source
                    Dim SourceID As String = Comp.SourceID
                    Dim Mill_ID As String = Comp.Mill_ID
                    ' The NUD works in per-ton display units while Comp.WorkingPrice holds the
                    ' stored unit. DisplayPerTon and RetrievePerTon convert between the two, so
                    ' oldV and newV are both in display units.
                    Dim oldV As Single = DisplayPerTon(Comp.WorkingPrice)
                    ' Decimal to Single is an implicit narrowing conversion that keeps about seven
                    ' significant digits.
                    Dim newV As Single = nudPrice.Value

                    '-now, finally, adjust this feed's Composite 
                    '   attributes with regard to Working Price.
                    Comp.WorkingPrice = RetrievePerTon(newV)

                    Call Action__Edit_Feed( _
                                "Farm", _
                                feedName, _
                                Source, _
                                SourceID, _
                                Mill_ID, _
                                "Working Price", _
                                oldV, _
                                newV, _
                                Action_Caller.Composites_Screen, _
                                100.0F, _
                                True, _
                                True)

                End If
            End If
        End If
    End Sub

    Private Sub btnCreateCompositeAnalysisReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateCompositeAnalysisReport.Click
        If Not IsNothing(Comp) Then

            Dim id As String = Comp.ID

            ' The report is built from the composite loaded again from Farm(id) by
            ' FarmDB_Get_Feed, not from Comp itself. CType throws InvalidCastException if that
            ' result is not a clsComposite.
            dlgCA_Report = New frmCompositeAnalysisReport(CType(FarmDB_Get_Feed(Farm(id)), clsComposite))
            dlgCA_Report.SetUp()
            dlgCA_Report.ShowDialog()

            ' This runs only after the modal report dialog has closed.
            ppdFeedAnalysis.PreviewOutlineView.Visible = False

            'SHOULD bring the UserPreview control to the front
            '   so that it is fully functional once again!
            ppdFeedAnalysis.BringToFront()

        End If
    End Sub

    Private Sub btnDefaultAmounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultAmounts.Click
        If Not IsNothing(Comp) Then

            Dim d As New frmComposites_DefaultAmounts(Comp)
            d.ShowDialog()

        End If
    End Sub
    ''' <summary>
    ''' This button has two states. Its caption "Save Changes" marks edit mode, in which the amounts
    ''' are validated and saved; otherwise the mix is unlocked if needed and the amount cells are
    ''' opened for editing.
    ''' </summary>
    Private Sub btnAdjustAmounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustAmounts.Click
        If Not IsNothing(Comp) Then

            '-if the Composite is locked, first ask the user to unlock it.
            If Comp.Source <> My.Settings.UserID Then

                '-only ask this if the user setting is set so that they 
                '   wish to be asked such.
                If My.Settings.ConfirmFeedUnlocking = True Then
                    ' With ConfirmFeedUnlocking off, the unlock goes ahead without asking.
                    If MsgBox((RM.GetString("This mix is currently locked and must be unlocked before editing.") & "  " &
                             RM.GetString("Do you wish to unlock it?  Note that this action is NOT reversible.")),
                             MsgBoxStyle.Question + vbOKCancel, RM.GetString("Confirm Feed Unlocking")) = MsgBoxResult.Cancel Then Exit Sub

                End If

                Dim oldID As String
                Dim feedName As String = Comp.Name
                Dim Source As String = Comp.Source
                Dim SourceID As String = Comp.SourceID
                Dim Mill_ID As String = Comp.Mill_ID
                ' Despite its name, oldSource holds the full feed ID before the rename; it is used
                ' to find the mix's slot in CompID_List.
                Dim oldSource As String = GetFeedID(feedName, Source, SourceID, Mill_ID)
                Dim newSource As String = My.Settings.UserID
                Dim username As String = My.Settings.UserName
                Dim newSourceID As String = SourceID
                Dim newMill_ID As String = Mill_ID

                '-before proceeding any further, run a test to make sure that 
                '   the newly renamed feed will not have the same name as a 
                '   pre-existing feed on the farm!
                If Farm.FeedIDs.Contains(GetFeedID(feedName, newSource, newSourceID, newMill_ID)) = True Then
                    ' The unlocked ID differs from the current one only in source. If the farm
                    ' already has that ID, the rename would collide, so nothing is changed.
                    MsgBox(RM.GetString("An unlocked version of this mix already exists on this farm."), MsgBoxStyle.Information, RM.GetString("Cannot Edit Mix"))
                    Exit Sub
                End If

                '-now, execute the Unlock
                Try

                    ' The name, SourceID and Mill_ID are kept and only the source becomes the
                    ' current user, which gives the mix a new ID.
                    Call Action__Rename_Feed( _
                        "Farm", _
                        feedName, _
                        Source, _
                        SourceID, _
                        Mill_ID, _
                        feedName, _
                        newSource, _
                        newSourceID, _
                        newMill_ID, _
                        Action_Caller.Composites_Screen, _
                        True, _
                        True)

                    ' Despite its name, oldID holds the new, unlocked ID.
                    oldID = GetFeedID(feedName, newSource, newSourceID, newMill_ID)
                    ' Comp and selComp must point to the renamed mix, or later edits would target
                    ' the old ID.
                    Comp = New clsComposite(FarmDB_Get_Composite(Farm(oldID), Nothing))
                    selComp = oldID

                    '-now, remove the old CompID from the List and insert
                    '   the new one in its place.
                    Dim indx As Integer = -1
                    ' The old ID is replaced in place so the mix keeps its position in the list.
                    ' Example: with [A, B, C] and B at index 1, inserting N at 2 gives [A, B, N,
                    ' C], and removing index 1 gives [A, N, C]. If the old ID is missing, the list
                    ' is left unchanged.
                    For i As Integer = 0 To CompID_List.Count - 1
                        If CompID_List.Item(i) = oldSource Then
                            indx = i
                            Exit For
                        End If
                    Next

                    If indx >= 0 Then
                        CompID_List.Insert(indx + 1, oldID)
                        CompID_List.RemoveAt(indx)
                    End If

                Catch ex As Exception

                    MsgBox(RM.GetString("The Unlocking operation for this feed failed.") & vbNewLine &
                           RM.GetString("Reason") & "  " & ex.Message, MsgBoxStyle.Information, RM.GetString("Feed Unlock Failed"))
                    Call SetUp("")
                    Exit Sub

                End Try
            End If

            '-NOW, set up a procedure in order to work with this screen.
            If My.Settings.Composites_DMBasis = True Then


                'if the screen was previously unlocked:
                If Not btnAdjustAmounts.Text = RM.GetString("Save Changes") Then

                    '-make the amounts column of the Recipe grid editable
                    With fpCompFeeds
                        ' Dry-matter amounts are in column 1; the as-fed branch below uses column
                        ' 2.
                        .Sheets(0).Columns(1).Locked = False

                        ' The Feedbank grid stays disabled while amounts are being edited; Cancel
                        ' enables it again.
                        fpFeedbankFeeds.Enabled = False

                        '-set the Ctrls' captions as needed
                        btnAdjustAmounts.Text = RM.GetString("Save Changes")
                        btnRemoveFeeds_and_Cancel.Text = RM.GetString("Cancel")

                        'round the padding, and set the location of btnAdjsutAmounts based on this value
                        Dim padding As Integer = CInt((panButtons.Width - btnAdjustAmounts.Width - btnRemoveFeeds_and_Cancel.Width) / 3)

                        ' Padding splits the spare width into three equal gaps. Example: a panel
                        ' 300 wide with two 80-wide buttons gives (300 - 160) / 3 = 46.67, which
                        ' CInt rounds to 47, so the buttons sit at 47 and 174.
                        btnAdjustAmounts.Left = padding
                        btnRemoveFeeds_and_Cancel.Left = btnAdjustAmounts.Left + btnAdjustAmounts.Width + padding
                        btnRemoveFeeds_and_Cancel.Visible = True

                        '-disable the remaining buttons
                        cboCompFeeds.Enabled = False
                        btnCreateComposite.Enabled = False
                        btnDeleteComposite.Enabled = False
                        nudAFAmt.Enabled = False
                        cboBasis.Enabled = False

                        ' Rows 0 to Feeds.Count - 1 hold the mix's feeds, and only those amount
                        ' cells are unlocked.
                        .Sheets(0).Cells(0, 1, Comp.Feeds.Count - 1, 1).Locked = False
                        .Sheets(0).SetActiveCell(0, 1)
                        .Focus()

                    End With

                Else

                    '-execute the code written in the EditFeed method, I.E.
                    '   ADJUSTING THE FEEDS' RECIPE VALUES
                    If EditComposite_DMamts() = False Then

                        ' On invalid input the screen stays in edit mode: the caption is still
                        ' "Save Changes", the amount cells are unlocked again and focus returns to
                        ' the first one.
                        MsgBox(RM.GetString("One more of the values you have entered is invalid.") & "  " &
                               RM.GetString("Please adjust your values and try again."),
                               MsgBoxStyle.Information, RM.GetString("Invalid Value(s)"))

                        With fpCompFeeds

                            'I think the first line of this
                            '   section is important... 
                            '   before using set-up procedure!
                            .Sheets(0).Cells(0, 1, Comp.Feeds.Count - 1, 1).Locked = False
                            .Sheets(0).SetActiveCell(0, 1)
                            .Focus()

                        End With

                        Exit Sub '-exit this procedure

                    End If

                End If

            Else

                'if the screen was previously unlocked:
                If Not btnAdjustAmounts.Text = RM.GetString("Save Changes") Then

                    '-make the amounts column of the Recipe grid editable
                    With fpCompFeeds
                        ' As-fed amounts are in column 2, which is the only difference from the
                        ' dry-matter branch above.
                        .Sheets(0).Columns(2).Locked = False
                        fpFeedbankFeeds.Enabled = False

                        '-set the Ctrls' captions as needed
                        btnAdjustAmounts.Text = RM.GetString("Save Changes")
                        btnRemoveFeeds_and_Cancel.Text = RM.GetString("Cancel")

                        'round the padding, and set the location of btnAdjsutAmounts based on this value
                        Dim padding As Integer = CInt((panButtons.Width - btnAdjustAmounts.Width - btnRemoveFeeds_and_Cancel.Width) / 3)

                        btnAdjustAmounts.Left = padding
                        btnRemoveFeeds_and_Cancel.Left = btnAdjustAmounts.Left + btnAdjustAmounts.Width + padding
                        btnRemoveFeeds_and_Cancel.Visible = True

                        '-disable the remaining buttons
                        cboCompFeeds.Enabled = False
                        btnCreateComposite.Enabled = False
                        btnDeleteComposite.Enabled = False
                        nudAFAmt.Enabled = False
                        cboBasis.Enabled = False

                        .Sheets(0).Cells(0, 2, Comp.Feeds.Count - 1, 2).Locked = False
                        .Sheets(0).SetActiveCell(0, 2)
                        .Focus()

                    End With

                Else

                    '-execute the code written in the EditFeed method, I.E.
                    '   ADJUSTING THE FEEDS' RECIPE VALUES
                    If EditComposite_AFamts() = False Then

                        MsgBox(RM.GetString("One more of the values you have entered is invalid.") & "  " &
                               RM.GetString("Please adjust your values and try again."),
                               MsgBoxStyle.Information, RM.GetString("Invalid Value(s)"))

                        With fpCompFeeds

                            'I think the first line of this
                            '   section is important... 
                            '   before using set-up procedure!
                            .Sheets(0).Cells(0, 2, Comp.Feeds.Count - 1, 2).Locked = False
                            .Sheets(0).SetActiveCell(0, 2)
                            .Focus()

                        End With

                    End If

                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' The caption decides this button's role: "Cancel" during amount editing, and Remove Feeds
    ''' otherwise.
    ''' </summary>
    Private Sub btnRemoveFeeds_and_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFeeds_and_Cancel.Click

        If btnRemoveFeeds_and_Cancel.Text = RM.GetString("Cancel") Then

            'return btnAdjustAmounts ctrl to initial location
            btnAdjustAmounts.Left = (panButtons.Width - btnAdjustAmounts.Width) / 2

            'hide the EditFeed Cancel button
            btnRemoveFeeds_and_Cancel.Visible = False

            'allow the Feedbank grid to receive user input
            fpFeedbankFeeds.Enabled = True

            '-now, finally, set up the Composite attributes grid in the standard
            '   way before leaving this event
            SetUp_Comp_Feeds_Grid(Comp)

            'change this button's text to "Remove Feed(s)"
            btnRemoveFeeds_and_Cancel.Text = RM.GetString("Remove Feeds")

        Else

            ' As Remove Feeds, this button runs the same handler as the menu item.
            tsmRemoveMultipleFeeds.PerformClick()
        End If

    End Sub

    Private Sub tsmRemoveFeedID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveFeedID.Click

        '-only continue if a selection has been made
        '   (i.e. if the selected item is not null)
        If Not IsNothing(Comp) Then

            '-if the Composite is locked, first ask the user to unlock it.
            If Comp.Source <> My.Settings.UserID Then

                '-only ask this if the user setting is set so that they 
                '   wish to be asked such.
                If My.Settings.ConfirmFeedUnlocking = True Then
                    If MsgBox((RM.GetString("This mix is currently locked and must be unlocked before editing.") & "  " &
                             RM.GetString("Do you wish to unlock it?") & "  " &
                             RM.GetString("Note that this action is NOT reversible.")),
                             MsgBoxStyle.Question + vbOKCancel, RM.GetString("Confirm Feed Unlocking")) = MsgBoxResult.Cancel Then Exit Sub

                End If

                Dim oldID As String
                Dim feedName As String = Comp.Name
                Dim Source As String = Comp.Source
                Dim SourceID As String = Comp.SourceID
                Dim Mill_ID As String = Comp.Mill_ID
                Dim oldSource As String = GetFeedID(feedName, Source, SourceID, Mill_ID)

                Dim newSource As String = My.Settings.UserID
                Dim username As String = My.Settings.UserName
                Dim newSourceID As String = SourceID
                Dim newMill_ID As String = Mill_ID

                '-before proceeding any further, run a test to make sure that 
                '   the newly renamed feed will not have the same name as a 
                '   pre-existing feed on the farm!
                If Farm.FeedIDs.Contains(GetFeedID(feedName, newSource, newSourceID, newMill_ID)) = True Then
                    MsgBox(RM.GetString("An unlocked version of this mix already exists on this farm."), MsgBoxStyle.Information, RM.GetString("Cannot Edit Mix"))
                    Exit Sub
                End If

                '-now, execute the Unlock
                Try

                    Call Action__Rename_Feed( _
                        "Farm", _
                        feedName, _
                        Source, _
                        SourceID, _
                        Mill_ID, _
                        feedName, _
                        newSource, _
                        newSourceID, _
                        newMill_ID, _
                        Action_Caller.Feeds_Simple_Screen, _
                        True, _
                        True)

                    oldID = GetFeedID(feedName, newSource, newSourceID, newMill_ID)
                    Comp = New clsComposite(FarmDB_Get_Composite(Farm(oldID), Nothing))
                    selComp = oldID

                    '-now, remove the old CompID from the List and insert
                    '   the new one in its place.
                    Dim indx As Integer = -1
                    For i As Integer = 0 To CompID_List.Count - 1
                        If CompID_List.Item(i) = oldSource Then
                            indx = i
                            Exit For
                        End If
                    Next

                    If indx >= 0 Then
                        CompID_List.Insert(indx + 1, oldID)
                        CompID_List.RemoveAt(indx)
                    End If

                Catch ex As Exception

                    MsgBox(RM.GetString("The Unlocking operation for this feed failed.") & vbNewLine &
                           RM.GetString("Reason") & "  " & ex.Message, MsgBoxStyle.Information, RM.GetString("Feed Unlock Failed"))
                    Call SetUp("")
                    Exit Sub

                End Try


            End If

            '-extract a list of all constituent Feeds for this Composite (if there are any)
            Dim conAF_Amounts As New ArrayList
            Dim conAF_Pcs As New List(Of Single)
            ' Decompose fills two parallel lists, each item in conAF_Amounts paired with its
            ' percentage at the same index in conAF_Pcs. Every removal must hit both lists at the
            ' same index to keep them aligned.
            Call Comp.Decompose(100, conAF_Amounts, conAF_Pcs)

            '-remove the currently selected Feed ID from the Composite and edit the composite accordingly.
            If conAF_Amounts.Count > 0 Then

                ' Exit For after RemoveAt is needed: the loop bound is fixed when the loop starts,
                ' and going on after a removal would index past the shortened list. Only the first
                ' match is removed.
                For i As Integer = 0 To conAF_Amounts.Count - 1

                    If TypeOf conAF_Amounts(i) Is clsFeed Then

                        If CType(conAF_Amounts(i), clsFeed).ID = selFeedID Then

                            conAF_Amounts.RemoveAt(i)
                            conAF_Pcs.RemoveAt(i)
                            Exit For

                        End If

                    ElseIf TypeOf conAF_Amounts(i) Is clsComposite Then

                        If CType(conAF_Amounts(i), clsComposite).ID = selFeedID Then

                            conAF_Amounts.RemoveAt(i)
                            conAF_Pcs.RemoveAt(i)
                            Exit For

                        End If
                    End If
                Next
            End If

            '-now, actually delete the feed
            Dim name As String = Comp.Name
            Dim compSource As String = Comp.Source
            Dim compSourceID As String = Comp.SourceID
            Dim compMill_ID As String = Comp.Mill_ID

            '-the following variable lets an action event
            '   remember the new selected feed ID
            Dim ID As String = Comp.ID

            ' This runs even when selFeedID was not found, and then saves the unchanged lists.
            Call Action__Edit_Farm_Composite( _
                            name, _
                            compSource, _
                            compSourceID, _
                            compMill_ID, _
                            conAF_Amounts, _
                            conAF_Pcs, _
                            "", _
                            Action_Caller.Composites_Screen, _
                            True, _
                            True)
            ' The mix is reloaded by the ID captured before the edit, so Comp reflects the saved
            ' result.
            Comp = New clsComposite(FarmDB_Get_Composite(Farm(ID), Nothing))

            '-finally, simply set up the Composite screen 
            Call SetUp_Composite()

        End If
    End Sub
    Private Sub tsmRemoveMultipleFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveMultipleFeeds.Click

        '-only continue if a selection has been made
        '   (i.e. if the selected item is not null)
        If IsNothing(Comp) Then

            Try
                ' If no mix is loaded, this tries selComp. A failed load leaves Comp as Nothing
                ' and the handler does nothing.
                Comp = New clsComposite(FarmDB_Get_Composite(Farm(selComp), Nothing))

            Catch ex As Exception
                Comp = Nothing

            End Try

        End If

        If Not IsNothing(Comp) Then

            'create and store a list of constituent feeds

            Dim feeds As New List(Of String)
            Dim feedTypes As New List(Of String)

            If Comp.Feeds.Count > 0 Then
                For i As Integer = 0 To Comp.Feeds.Count - 1

                    ' feeds and feedTypes are parallel lists; the dialog gets a type label at the
                    ' same index as each ID.
                    feeds.Add(Comp.FeedID(i))

                    If TypeOf Comp.Feeds(i) Is clsFeed Then
                        ' Feed types are passed through the resource manager to show localized
                        ' labels; mixes all get the "Mix" label.
                        feedTypes.Add(RM.GetString(CType(Comp.Feeds(i), clsFeed).FeedType))
                    Else
                        feedTypes.Add(RM.GetString("Mix"))
                    End If
                Next
            End If

            ' The list is reset on each opening, so FeedsRemoved only sees this dialog's
            ' selections.
            FeedIDs_To_Remove = New List(Of String)

            '-if the Composite is locked, first ask the user to 
            '   unlock it.
            If Not Comp.Source = My.Settings.UserID Then

                '-only ask this if the user setting is set so that they 
                '   wish to be asked such.
                If My.Settings.ConfirmFeedUnlocking = True Then

                    If MsgBox((RM.GetString("This mix is currently locked and must be unlocked before editing.") & "  " &
                               RM.GetString("Do you wish to unlock it?") & "  " &
                               RM.GetString("Note that this action is NOT reversible.")),
                               MsgBoxStyle.Question + vbOKCancel,
                               RM.GetString("Confirm Feed Unlocking")) = MsgBoxResult.Cancel Then Exit Sub
                End If


                Dim feedName As String = Comp.Name
                Dim Source As String = Comp.Source
                Dim SourceID As String = Comp.SourceID
                Dim Mill_ID As String = Comp.Mill_ID
                Dim oldSource As String = GetFeedID(feedName, Source, SourceID, Mill_ID)
                Dim newSource As String = My.Settings.UserID
                Dim username As String = My.Settings.UserName
                Dim newSourceID As String = SourceID
                Dim newMill_ID As String = Mill_ID

                '-before proceeding any further, run a test to make sure that 
                '   the newly renamed feed will not have the same name as a 
                '   pre-existing feed on the farm!
                If Farm.FeedIDs.Contains(GetFeedID(feedName, newSource, newSourceID, newMill_ID)) = True Then
                    MsgBox(RM.GetString("An unlocked version of this mix already exists on this farm."), MsgBoxStyle.Information, RM.GetString("Cannot Edit Composite"))
                    Exit Sub
                End If

                '-now, execute the Unlock
                Try

                    Call Action__Rename_Feed( _
                        "Farm", _
                        feedName, _
                        Source, _
                        SourceID, _
                        Mill_ID, _
                        feedName, _
                        newSource, _
                        newSourceID, _
                        newMill_ID, _
                        Action_Caller.Feeds_Simple_Screen, _
                        True, _
                        True)

                    Dim oldID As String = GetFeedID(feedName, newSource, newSourceID, newMill_ID)
                    selComp = oldID

                    ' The mix is reloaded under its unlocked ID so FeedsRemoved edits the renamed
                    ' composite.
                    Comp = New clsComposite(FarmDB_Get_Composite(Farm(selComp), Nothing))

                    'In order to ensure that the newest ID of the selected
                    '   feed is considered, set the selComp variable to the 
                    '   new ID.
                    selComp = oldID

                    '-now, remove the old CompID from the List and insert
                    '   the new one in its place.
                    Dim indx As Integer = -1
                    For i As Integer = 0 To CompID_List.Count - 1
                        If CompID_List.Item(i) = oldSource Then
                            indx = i
                            Exit For
                        End If
                    Next

                    If indx >= 0 Then
                        CompID_List.Insert(indx + 1, oldID)
                        CompID_List.RemoveAt(indx)
                    End If


                Catch ex As Exception

                    MsgBox(RM.GetString("The Unlocking operation for this feed failed.") & vbNewLine &
                           RM.GetString("Reason") & "  " & ex.Message, MsgBoxStyle.Information, RM.GetString("Feed Unlock Failed"))
                    Call SetUp("")

                End Try


            End If


            'now, open a new dialog
            dlgRemove_Fds = New frmRemoveFeeds(feeds, feedTypes)
            ' The dialog is modal. FeedsRemoved is raised while it is open, and that handler
            ' closes it after a successful edit.
            dlgRemove_Fds.ShowDialog()

        End If


    End Sub

    Private Sub dlgRemove_Fds_FeedsRemoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgRemove_Fds.FeedsRemoved
        If dlgRemove_Fds.selected_FeedIDs.Count <> 0 Then

            'store all selected FeedIDs in the 
            '   Feed deletion list
            For i As Integer = 0 To dlgRemove_Fds.selected_FeedIDs.Count - 1
                FeedIDs_To_Remove.Add(dlgRemove_Fds.selected_FeedIDs(i))
            Next

            If FeedIDs_To_Remove.Count <> 0 Then
                '-extract a list of all constituent Feeds
                '   for this Composite (if there are any)
                Dim conAF_Amounts As New ArrayList
                Dim conAF_Pcs As New List(Of Single)
                ' Close is reached only inside the branch below, so an empty decomposition or an
                ' empty selection leaves the dialog open.
                Call Comp.Decompose(100, conAF_Amounts, conAF_Pcs)

                Dim ID_2_Remove As String

                'remove all IDs from the temp Composite and its 
                '   corresponding %AF List
                If conAF_Amounts.Count <> 0 Then

                    ' For each ID only the first match is removed. Exit For is needed because the
                    ' inner loop bound is fixed when the loop starts.
                    For j As Integer = 0 To FeedIDs_To_Remove.Count - 1

                        ID_2_Remove = FeedIDs_To_Remove(j)

                        For k As Integer = 0 To conAF_Amounts.Count - 1

                            If TypeOf conAF_Amounts(k) Is clsFeed Then

                                If CType(conAF_Amounts(k), clsFeed).ID = ID_2_Remove Then
                                    conAF_Amounts.RemoveAt(k)
                                    conAF_Pcs.RemoveAt(k)
                                    Exit For
                                End If

                            ElseIf TypeOf conAF_Amounts(k) Is clsComposite Then

                                If CType(conAF_Amounts(k), clsComposite).ID = ID_2_Remove Then
                                    conAF_Amounts.RemoveAt(k)
                                    conAF_Pcs.RemoveAt(k)
                                    Exit For
                                End If

                            End If
                        Next
                    Next


                    '-NOW, we can edit the Composite!
                    Dim name As String = Comp.Name
                    Dim source As String = Comp.Source
                    Dim sourceID As String = Comp.SourceID
                    Dim mill_ID As String = Comp.Mill_ID
                    Dim ID As String = Comp.ID

                    '-execute the edit
                    Call Action__Edit_Farm_Composite( _
                                    name, _
                                    source, _
                                    sourceID, _
                                    mill_ID, _
                                    conAF_Amounts, _
                                    conAF_Pcs, _
                                    "", _
                                    Action_Caller.Composites_Screen, _
                                    True, _
                                    True)
                    ' The mix is reloaded by the ID captured before the edit, as in the
                    ' single-feed removal.
                    Comp = New clsComposite(FarmDB_Get_Composite(Farm(ID), Nothing))

                    '-finally, simply set up the Composite screen 
                    Call SetUp_Composite()

                    'must be called (AFTER the SetUp() is called
                    '   as the PATH is stored there)
                    dlgRemove_Fds.Close()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' This only changes the scale used to show amounts and redraws the grid. No action is recorded
    ''' and the mix is not changed.
    ''' </summary>
    Private Sub nudAFAmt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAFAmt.ValueChanged
        If SettingUp = False Then

            '-set the Design_AFamt value according to the new 
            '   NUD value
            Design_AFamt = nudAFAmt.Value

            '-set up this composite's grid
            SetUp_Comp_Feeds_Grid(Comp)
        End If
    End Sub

    ''' <summary>
    ''' Every activation of this form sets curScreen.
    ''' </summary>
    Private Sub frmCompositeFeeds_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '-set the cur screen variable
        curScreen = "Composites"

    End Sub
    Private Sub fpCompFeeds_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fpCompFeeds.DragEnter

        ' Any dragged data is accepted as a copy here; DragDrop only acts on a List(Of String).
        e.Effect = DragDropEffects.Copy

    End Sub
    Private Sub fpCompFeeds_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fpCompFeeds.DragDrop

        '-only continue of a selection has been made
        If Not IsNothing(Comp) Then

            Dim ID As String

            Dim lst_cf As New ArrayList
            Dim lst_cp As New List(Of Single)
            ' Decompose returns percentages on a 100 basis, and new entries are added on that same
            ' basis.
            Dim DesignAFlevel As Single = 100

            '-only continue if a list of feed IDs has been dropped
            If e.Data.GetDataPresent(GetType(System.Collections.Generic.List(Of String))) Then

                Dim feeds As List(Of String) = CType(e.Data.GetData(GetType(System.Collections.Generic.List(Of String))), System.Collections.Generic.List(Of String))

                If feeds.Count > 0 Then

                    '-extract a list of all constituent Feeds
                    '   for this Composite (if there are any)
                    Call Comp.Decompose(DesignAFlevel, lst_cf, lst_cp)

                    ' A newly added feed gets 100 only if it is the first entry in the list, and 0
                    ' otherwise, so existing percentages are unchanged. Example: dropping three
                    ' feeds on an empty mix gives 100, 0 and 0.
                    For i As Integer = 0 To feeds.Count - 1

                        ID = feeds.Item(i)

                        'add this feed to the Composite only if it is not
                        '   already a part of it.
                        If Not Comp.ContainsFeed(ID, False) And Not Comp.ID = ID Then

                            ' Single feeds and mixes are loaded through different database calls
                            ' and added as different types, which the removal code later tells
                            ' apart with TypeOf.
                            If Farm(ID).IsComposite = False Then

                                Dim f As New clsFeed(FarmDB_Get_Singleton_Feed(Farm(ID), Nothing))
                                lst_cf.Add(f)

                                If lst_cf.Count = 1 Then
                                    lst_cp.Add(100.0!)

                                Else
                                    lst_cp.Add(0.0!)

                                End If

                            Else

                                Dim c As New clsComposite(FarmDB_Get_Composite(Farm(ID), Nothing))
                                lst_cf.Add(c)

                                If lst_cf.Count = 1 Then
                                    lst_cp.Add(100.0!)

                                Else
                                    lst_cp.Add(0.0!)

                                End If

                            End If
                        End If
                    Next

                    Dim newID As String = Comp.ID

                    ' This runs even when every dropped ID was skipped, and then saves the
                    ' unchanged lists.
                    Call Action__Edit_Farm_Composite( _
                                        Comp.Name, _
                                        Comp.Source, _
                                        Comp.SourceID, _
                                        Comp.Mill_ID, _
                                        lst_cf, _
                                        lst_cp, _
                                        "", _
                                        Action_Caller.Composites_Screen, _
                                        True, _
                                        True)
                    Comp = New clsComposite(FarmDB_Get_Composite(Farm(newID), Nothing))

                End If
            End If

            '-now simply call the SetUp form procedure to set up
            '   this screen.
            SetUp_Comp_Feeds_Grid(Comp)

        End If
    End Sub

    ''' <summary>
    ''' Index 0 means dry-matter basis. The choice is saved to user settings at once, so it
    ''' persists, and then the whole screen is rebuilt for the selected mix.
    ''' </summary>
    Private Sub cboBasis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBasis.SelectedIndexChanged

        'only adjust this screen 
        If SettingUp = False Then

            '-store the value as a global variable/user setting!

            If cboBasis.SelectedIndex = 0 Then
                My.Settings.Composites_DMBasis = True
            Else
                My.Settings.Composites_DMBasis = False
            End If

            My.Settings.Save()

            Call SetUp(selComp)

        End If
    End Sub
End Class

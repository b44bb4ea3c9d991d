' Handles the recipe grid: mouse clicks on cells and headers, entry into edit mode, adding a feed
' picked from the add-feed dialog, and changes made in the mix-definition dialog. A click records
' the selected row, column and feed ID in form fields (selRow, selCol, selFeedID), and later
' handlers read those fields: CompDef_CompDefChanged reads the mix amount from the row saved in
' selRow. Right clicks only rebuild context menus, and the rtMouseBtn_Recipe flag marks them as
' right clicks. Left clicks on cells open or close the mix-definition dialog. Left clicks on
' headers copy between the working ration and the snapshot. Feed and mix changes are written
' through the farm database and Action__ routines, and then the grid and outputs are redrawn.
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports System.Collections.Generic
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library.clsStartup
Imports MathNet.Numerics
Imports MathNet.Numerics.Statistics
Imports System.Threading.Thread
Imports System.ComponentModel

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

#Region "Variables"

#End Region

#Region "Contents"

#Region "Recipe Grid"

    ''' <summary>
    ''' Serves both mouse buttons, because the flag rtMouseBtn_Recipe tells the two apart. The
    ''' handler first finds the selected feed and its place in the list. A right click then sets the
    ''' menu item texts, enabled states and visibility. A left click opens the mix-definition dialog
    ''' or copies data between the working ration and the snapshot.
    ''' </summary>
    Private Sub fpRecipe_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) _
    Handles fpRecipe.CellClick
        Dim selIsComposite As Boolean = False
        Dim feedName As String = ""
        Dim totalRow As Integer = -1
        Dim isFirstRow As Boolean
        Dim isLastRow As Boolean
        Dim canUnLock As Boolean

        ' Searches for the row whose first cell shows the localized "Total" text and takes the row
        ' just above it. If no such row exists, totalRow stays -1, and no click row can equal it.
        For i As Integer = 0 To fpRecipe.ActiveSheet.Rows.Count - 1
            If fpRecipe.ActiveSheet.Cells.Item(i, 0).Text = (RM.GetString("Total")) Then
                totalRow = i - 1
                Exit For
            End If
        Next

        selRow = e.Row
        selCol = e.Column

        ' A click in the first column of the row just above the totals row opens the add-feed
        ' dialog. Its X is the form, grid and first-column offsets plus 30. Its Y adds the parent,
        ' toolbar, form, grid and header offsets to the cell's bottom edge, so the dialog appears
        ' below the clicked cell.
        If selRow = totalRow AndAlso selCol = 0 Then
            Dim pos_X As Integer = Me.Left + fpRecipe.Left + fpRecipe.ActiveSheet.Columns.Item(0).Width + 30
            Dim pos_Y As Integer
            Dim cellRect As Rectangle = fpRecipe.GetCellRectangle(0, 0, selRow, selCol)
            pos_Y = Me.Parent.Top + MainForm.Toolbar.Top + MainForm.Toolbar.Height + _
                                        Me.Top + fpRecipe.Top + fpRecipe.Sheets(0).ColumnHeader.Rows(0).Height + _
                                        cellRect.Y + _
                                        cellRect.Height
            dlgAddRationFeed.Set_Position(pos_X, pos_Y)
            dlgAddRationFeed.ShowDialog()
        End If

        ' Column 13 holds the feed ID for each row. A row whose ID is "N/A" gets no context menu,
        ' and the handler stops there.
        selFeedID = fpRecipe.Sheets(0).Cells(selRow, 13).Text

        If selFeedID = "N/A" Then
            fpRecipe.ContextMenuStrip = Nothing
            Exit Sub
        End If

        fpRecipe.ContextMenuStrip = RecipesContextMenuStrip

        ' The totals row carries the localized "Total" text in the ID column. It is treated as
        ' having no feed selected, so the later steps that depend on a feed are skipped.
        If selFeedID = RM.GetString("Total") Then
            selFeedID = ""
            feedName = ""
            selIsComposite = False
        Else
            feedName = GetFeedName(selFeedID)
            selIsComposite = Farm(selFeedID).IsComposite
        End If

        isFirstRow = False
        isLastRow = False
        ' Row 0 counts as the first feed. A row counts as the last feed when it has an ID and the
        ' next row's first cell is blank. Any other row is neither, so both move options stay
        ' enabled.
        If selRow = 0 Then
            isFirstRow = True
            isLastRow = False
        ElseIf Trim(selFeedID) <> "" AndAlso Trim(fpRecipe.Sheets(0).Cells(selRow + 1, 0).Text) = "" Then
            isFirstRow = False
            isLastRow = True
        End If

        ' Overrides the composite flag from the farm with the actual type of the feed object in
        ' the recipe. With no working cattle group loaded, nothing is treated as composite.
        If Not workingC Is Nothing Then
            If Trim(selFeedID) <> "" And Not workingC.Ration.Recipe Is Nothing Then
                If TypeOf workingC.Ration.Recipe.Feeds(selFeedID) Is JALNENEX.Cattle_Class_Library.clsComposite Then
                    selIsComposite = True
                End If
            End If
        Else
            selIsComposite = False
        End If

        ' The flag is cleared at the end of this branch, so a later click counts as a right click
        ' only if the flag is set again first.
        If rtMouseBtn_Recipe Then 'Ensure that the event is coming from the selection of a context menu item
            If Not e.ColumnHeader Then 'Check whether the column header was clicked
                If Trim(selFeedID) <> "" Then
                    'Determine if the selected feed is locked or not
                    canUnLock = Farm(selFeedID).Unlockable

                    'Determine if any options should be turned off
                    fpRecipe.ContextMenuStrip = RecipeFeedsContextMenuStrip
                    ' Builds the texts from localized words around the quoted feed name, for
                    ' example Move 'Corn' Up and Remove 'Corn' From Farm.
                    tsmMoveRecipeFeedUp.Text = RM.GetString("Move") & " '" & feedName & "' " & RM.GetString("Up")
                    tsmMoveRecipeFeedDown.Text = RM.GetString("Move") & " '" & feedName & "' " & RM.GetString("Down")
                    tsmRemoveRecipeFeed.Text = RM.GetString("Remove") & " '" & feedName & "' " & RM.GetString("From Recipe")
                    tsmRemoveFeedFromFarm.Text = RM.GetString("Remove") & " '" & feedName & "' " & RM.GetString("From Farm")

                    'Adjust the options based upon the previous evaluation
                    If isFirstRow Then
                        tsmMoveRecipeFeedUp.Enabled = False
                        tsmMoveRecipeFeedDown.Enabled = True
                    ElseIf isLastRow Then
                        tsmMoveRecipeFeedUp.Enabled = True
                        tsmMoveRecipeFeedDown.Enabled = False
                    Else
                        tsmMoveRecipeFeedUp.Enabled = True
                        tsmMoveRecipeFeedDown.Enabled = True
                    End If
                    tsmRemoveRecipeFeed.Enabled = True
                    tsmRemoveFeedFromFarm.Enabled = True
                    ' The Edit item and its separator are shown only for feeds the farm marks as
                    ' unlockable.
                    If canUnLock Then
                        tsmSepEditFeed.Visible = True
                        tsmEditFeed.Text = RM.GetString("Edit") & " '" & feedName & "'"
                        tsmEditFeed.Visible = True
                    Else
                        tsmSepEditFeed.Visible = False
                        tsmEditFeed.Visible = False
                    End If


                Else
                    'Changes to recipe column menu
                    tsmMoveRecipeFeedUp.Text = RM.GetString("Move Feed Up")
                    tsmMoveRecipeFeedDown.Text = RM.GetString("Move Feed Down")
                    tsmRemoveRecipeFeed.Text = RM.GetString("Remove Feed From Recipe")
                    tsmRemoveFeedFromFarm.Text = RM.GetString("Remove Feed From Farm")
                    tsmMoveRecipeFeedUp.Enabled = False
                    tsmMoveRecipeFeedDown.Enabled = False
                    tsmRemoveRecipeFeed.Enabled = False
                    tsmRemoveFeedFromFarm.Enabled = False

                    tsmSepEditFeed.Visible = False
                    tsmEditFeed.Visible = False

                    fpRecipe.ContextMenuStrip = Nothing
                    fpRecipe.ContextMenuStrip = RecipesContextMenuStrip
                    Format_Recipes_Context_Menu()
                End If

                ' The Un-Mix item is shown only when every check passes: the mix is composite, its
                ' password is present, its formula is displayed and it is unlockable. The mix is
                ' also rejected when its source differs from the current user and equals the fixed
                ' source value compared here. If any check fails, the item and its separator are
                ' hidden.
                If Not selIsComposite Then
                    tsmDCsep.Visible = False
                    tsmDecomposeComposite.Visible = False
                Else
                    Dim compPass As String = Farm(selFeedID).PWD
                    canUnLock = Farm(selFeedID).Unlockable
                    If Not Feed_Password_Present(compPass) Then
                        tsmDCsep.Visible = False
                        tsmDecomposeComposite.Visible = False
                    ElseIf Farm(selFeedID).Source <> My.Settings.UserID And Farm(selFeedID).Source = "BELTANIX" Then
                        tsmDCsep.Visible = False
                        tsmDecomposeComposite.Visible = False
                    ElseIf Not Farm(selFeedID).Display_Formula Then
                        tsmDCsep.Visible = False
                        tsmDecomposeComposite.Visible = False
                    ElseIf Not canUnLock Then
                        tsmDCsep.Visible = False
                        tsmDecomposeComposite.Visible = False
                    Else
                        tsmDCsep.Visible = True
                        tsmDecomposeComposite.Text = RM.GetString("Un-Mix") & " '" & feedName & "'"
                        tsmDecomposeComposite.Visible = True
                    End If
                End If
            Else 'Changes to recipe column menu
                ' A header click picks a menu by column. Columns below 8 get the recipe menu.
                ' Column 12 gets cmsNoOptCost. Any other column keeps the menu assigned earlier.
                If e.Column < 8 Then
                    fpRecipe.ContextMenuStrip = RecipesContextMenuStrip
                    Format_Recipes_Context_Menu()
                ElseIf e.Column = 12 Then
                    fpRecipe.ContextMenuStrip = cmsNoOptCost
                End If
            End If

            ' Rebuilds the re-mix submenu on each right click. Clearing it first stops the entries
            ' from being added twice. Each entry stores its composite ID in Tag, which
            ' tsm_ReMix_Composite_Click uses to know which mix to restore.
            If UnmixedComposites.Count > 0 Then
                tsm_UMC_Sep.Visible = True
                con_tsmReMixComposite.Visible = True
                con_tsmReMixComposite.DropDownItems.Clear()
                For udmc As Integer = 0 To UnmixedComposites.Count - 1
                    Dim current_tsmi As New ToolStripMenuItem
                    Dim compID As String = Me.UnmixedComposites(udmc).CompID
                    current_tsmi.Tag = compID
                    current_tsmi.Text = GetFeedName(compID)
                    con_tsmReMixComposite.DropDownItems.Add(current_tsmi)
                    AddHandler current_tsmi.Click, AddressOf tsm_ReMix_Composite_Click
                Next
                'update the context menu to include UMC drop down items for each of the 
                'unmixed composites
            Else
                tsm_UMC_Sep.Visible = False
                con_tsmReMixComposite.Visible = False
            End If
            rtMouseBtn_Recipe = False
        Else 'Behavior from left mouse button
            ' On a left click in the feed-name column over a composite, the handler opens its
            ' definition. It refuses if the formula is hidden, and it needs the mix password.
            If Not e.ColumnHeader Then
                If selCol = 0 Then
                    If selIsComposite Then
                        If Not Farm(selFeedID).Display_Formula Then
                            MsgBox(RM.GetString("The formula for this mix is not visible."), _
                                   MsgBoxStyle.Information, _
                                   RM.GetString("Cannot View Definition of Mix"))
                            Exit Sub
                        ElseIf Feed_Password_Present(Farm(selFeedID).PWD) Then
                            ' The dialog works on a copy built from the recipe's composite, and
                            ' the dry-matter amount comes from column 2 of the clicked row.
                            Dim temp_comp As New JALNENEX.Cattle_Class_Library.clsComposite(CType(workingC.Ration.Recipe.Feeds(selFeedID), JALNENEX.Cattle_Class_Library.clsComposite))
                            Dim compDMamt As Single = RetrieveWeight(fpRecipe.Sheets.Item(0).Cells(selRow, 2).Value)
                            Dim pos_X As Integer = Me.Left + fpRecipe.Left + (fpRecipe.ActiveSheet.Columns.Item(0).Width + 30)
                            ' If the X position is within 300 of the main form's right edge, it
                            ' moves back to the form's left edge so the dialog stays on screen.
                            If pos_X > MainForm.Width - 300 Then
                                pos_X = Me.Left
                            End If
                            Dim tempRec As Rectangle = fpRecipe.GetCellRectangle(0, 0, selRow, selCol)
                            ' The Y position steps down by one header height per row. For row 3
                            ' with a 20-pixel header, (3+1)*20 adds 80. If the result passes the
                            ' grid's bottom edge, the dialog is placed halfway down the grid
                            ' instead.
                            Dim pos_Y As Integer = Me.Parent.Top + MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.Top + fpRecipe.Top + _
                                                    (selRow + 1) * (fpRecipe.Sheets(0).ColumnHeader.Rows(0).Height)
                            If pos_Y > fpRecipe.Top + fpRecipe.Height Then
                                pos_Y = fpRecipe.Top + fpRecipe.Height / 2

                            End If
                            ' Only a mix that is actually fed, with an amount above zero, can be
                            ' viewed. Ingredient editing in the dialog is allowed only when
                            ' RationShots has entries.
                            If compDMamt > 0 Then
                                Dim compId As String = temp_comp.Name
                                Dim sourceName As String = temp_comp.Source
                                Dim sourceId As String = temp_comp.SourceID
                                Dim millID As String = temp_comp.Mill_ID
                                Dim alteredFeedWarning As New ArrayList
                                Dim alteredFeedValues As New List(Of Single)
                                Dim allow_ingredient_editing As Boolean = False
                                If RationShots.Count > 0 Then
                                    allow_ingredient_editing = True
                                End If
                                CompDef = New frmRationCompositeData(Nothing, temp_comp, compDMamt, True, pos_X, pos_Y, allow_ingredient_editing)
                                CompDef.ShowDialog()
                            Else
                                MsgBox(RM.GetString("Mix defintions can only be viewed within a ration for mixes that are actually fed.") & vbCrLf & vbCrLf & RM.GetString("Please enter an amount and try again."), _
                                                   MsgBoxStyle.Information, _
                                                   RM.GetString("Cannot View Definition of Un-Fed Mix"))
                                Exit Sub
                            End If
                        End If
                    ElseIf Not IsNothing(Me.CompDef) Then
                        Me.CompDef.Close()
                        Me.CompDef = Nothing
                    End If
                Else
                    If selCol <> 7 Then
                        If Not IsNothing(Me.CompDef) Then
                            Me.CompDef.Close()
                            Me.CompDef = Nothing
                        End If
                    End If
                End If
            Else
                ' With snapshot columns shown, a left click on a header copies data. Columns 1 and
                ' 3 move the snapshot into the working ration. Columns 2 and 4 move the working
                ' ration into the snapshot.
                If My.Settings.Recipes_Show_Snapshot_Columns Then
                    Select Case e.Column
                        Case 1, 3 '1-> Recipes column 3-> Weight column
                            ' Needs a snapshot that has a ration with at least one feed. The user
                            ' is asked to confirm only when the confirmation setting is on, and
                            ' only Cancel stops the copy.
                            If Not IsNothing(snapshotC) AndAlso Not IsNothing(snapshotC.Ration) AndAlso Not IsNothing(snapshotC.Ration.Feeds) AndAlso snapshotC.Ration.Feeds.Count <> 0 AndAlso (My.Settings.Recipes_Confirm_Snapshot_Working_Transfer = False OrElse MsgBox(RM.GetString("This action will replace your Working Ration with your Snapshot.") & _
                                                  vbCrLf & vbCrLf & _
                                                  RM.GetString("Do you wish to continue?"), _
                                                  MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.DefaultButton2, _
                                                  RM.GetString("Confirm Replacing Working Ration")) <> MsgBoxResult.Cancel) Then
                                ' Writes a copy of the snapshot into the database under the
                                ' working group's name and then reloads workingC from the
                                ' database. Pending screen actions and the unmixed composite and
                                ' mix lists are reset, because they described the old working
                                ' ration.
                                FarmDB_Replace_Cattle_Group(New JALNENEX.Cattle_Class_Library.clsCattle(snapshotC, "N/A", True), workingC.Name, True, True, True, True)
                                workingC = New JALNENEX.Cattle_Class_Library.clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)
                                Screen_Actions = New ArrayList
                                Update_Recipe_Grid(True)
                                SetUp_Output(True)
                                UnmixedComposites = New List(Of UnmixedComposite)
                                UnmixedMixes = New List(Of clsRecipeMix)
                                SetUp_Feedbank_Feeds()
                                SetUp_Composite_Buttons()
                            End If
                        Case 2, 4 '2->Snapshot column 4-> Weight column
                            If My.Settings.Recipes_Confirm_Snapshot_Working_Transfer = False OrElse MsgBox(RM.GetString("This action will replace your Snapshot with your Working Ration.") & _
                               vbCrLf & vbCrLf & _
                               RM.GetString("Do you wish to continue?"), _
                               MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.DefaultButton2, _
                               RM.GetString("Confirm Replacing Snapshot")) <> MsgBoxResult.Cancel Then
                                ' Copies the working ration and its total dry matter into the
                                ' snapshot. SettingUp is held True only while the grid and outputs
                                ' are refilled.
                                snapshotC.Set_Ration(workingC.Ration)
                                snapshotC.Set_TotalDMFed(workingC.TotalDMFed)
                                SettingUp = True
                                Fill_Recipe_Grid(workingC.TotalDMFed, True)
                                SetUp_Output(True)
                                SettingUp = False
                            End If
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called with the feed picked in the add-feed dialog and the place it came from. The handler
    ''' adds that feed to the working ration, and to the optimizer copy when one exists.
    ''' </summary>
    Private Sub dlgAddRationFeed_Feed_Selected(ByVal transferFeedID As String, ByVal Location As String)

        ' An empty ID means nothing was picked. A feed from somewhere other than the farm is first
        ' transferred into the farm, which returns the farm-side ID. A Nothing or "CANCEL" result
        ' means the transfer did not finish, so no feed is added.
        If transferFeedID = "" Then Exit Sub
        Dim xferfeedname As String = GetFeedName(transferFeedID)
        Dim xferfeedsource As String = GetSource(transferFeedID)
        Dim xferfeedsourceid As String = GetSourceID(transferFeedID)
        Dim xferfeedmillid As String = GetMill_ID(transferFeedID)

        If Location <> "FARM" Then
            transferFeedID = Action__Transfer_Feed(Location, "Farm", xferfeedname, xferfeedsource, xferfeedsourceid, xferfeedmillid, Action_Caller.Recipe_Screen, False, True)
            'Check to see if the feed transfer of the calling feed was completed or not (may be cancelled)
            If IsNothing(transferFeedID) OrElse transferFeedID.ToUpper = "CANCEL" Then Exit Sub
        End If

        'Is this mix already present in the recipe?
        If workingC.Ration.ContainsFeedID(transferFeedID) Then
            ' A feed that is already in the ration is not added again. The dialog just closes.
            dlgAddRationFeed.Close()
            Exit Sub
        End If

        Dim feedToAdd As Object
        Dim alteredFeedWarning As Boolean = False
        Dim Amount As Single = 0

        ' Loads the full feed object from the database, as a single feed or as a composite,
        ' depending on the farm's flag.
        If Farm(transferFeedID).IsComposite = False Then
            feedToAdd = FarmDB_Get_Singleton_Feed(Farm(transferFeedID), Nothing)
        Else
            feedToAdd = FarmDB_Get_Composite(Farm(transferFeedID), Nothing)
        End If

        Try
            ' Any failure while looking up the default dry-matter amount for this animal type
            ' falls back to 0.
            Amount = Get_Default_Ration_DM_Amount(workingC.AnimalType, transferFeedID)
        Catch ex As Exception
            Amount = 0
        End Try

        ' A composite with no feeds is rejected later with a message. A calf liquid feed only
        ' shows a warning and is still added.
        If TypeOf feedToAdd Is JALNENEX.Cattle_Class_Library.clsComposite Then
            If CType(feedToAdd, JALNENEX.Cattle_Class_Library.clsComposite).Feeds.Count = 0 Then
                alteredFeedWarning = True
            End If
        ElseIf CType(feedToAdd, JALNENEX.Cattle_Class_Library.clsFeed).FeedType = "Calf Liquid Feed" Then
            Show_Calf_Liquid_Feeds_Warning()
        End If

        If alteredFeedWarning = False Then
            workingC.Add_Ration_Feed(feedToAdd, Amount)
            If Not IsNothing(optC) Then optC.Add_Ration_Feed(feedToAdd, Amount)

            'Add a default feed constraint for the newly added feed if one doesn't already exist
            Dim minMaxToAdd As JALNENEX.Cattle_Class_Library.OptimizerFeedConstraint = _
                FarmDB_Get_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, transferFeedID)
            ' A constraint returned with a Nothing FeedID means none is stored yet. A default
            ' constraint is created with 0 and saved, and then applied to both the working and
            ' optimizer groups.
            If IsNothing(minMaxToAdd.FeedID) Then
                minMaxToAdd = Create_Default_Opt_Feed_Constraint(workingC.Location, workingC.Name, transferFeedID, 0)
                Call FarmDB_Set_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, minMaxToAdd)
            End If
            workingC.Set_Feed_Constraint(minMaxToAdd)
            If Not IsNothing(optC) Then optC.Set_Feed_Constraint(minMaxToAdd)

            ' One more feed row pushes the totals row down by one.
            TotalsRow += 1

            workingC.Ration.Recipe.Formulator = My.Settings.UserID
            ' Converting the short date string back with CDate keeps only the date, with a
            ' midnight time.
            workingC.Ration.Recipe.DateLastEdited = CDate(Now.ToShortDateString)

            ' The feeding-sheet feed order is read before the recipe is replaced and written back
            ' afterward, so replacing the recipe does not change that order.
            Dim OldFeedOrder As New List(Of String)()
            FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(workingC.Ration.Recipe.Name, OldFeedOrder)

            Call Action__Replace_Recipe(workingC.Ration.Recipe, Action_Caller.Recipe_Screen, True)

            FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(workingC.Ration.Recipe.Name, OldFeedOrder)

            ' If the ration now has feeds but zero total dry matter, the first feed's amount is
            ' changed from 0 to 1 so the ration has a nonzero total.
            If workingC.Ration.Recipe.Feeds.Count > 0 AndAlso workingC.Ration.TotalDMFed = 0 Then
                Action__Edit_Ration_Amount(LocationName, CattleName, 0, workingC.Ration.Recipe.FeedID(0), 0, 1, True, Action_Caller.Recipe_Screen, True, True)
            End If
            ' The feed bank list is refreshed only while the import panel is open, which the
            ' button showing the localized "HIDE" indicates. Which refresh routine runs depends on
            ' whether the outputs grid is on the supplement-tool sheet.
            If fpOutputs.ActiveSheet.SheetName <> GetFPSafeString(RM.GetString("AA Supp. Tool")) Then
                If btnImportFeeds.Text = RM.GetString("HIDE") Then
                    Call Get_Feedbank_Feeds()
                End If
            Else
                If btnImportFeeds.Text = RM.GetString("HIDE") Then
                    Call SetUp_Feedbank_Feeds()
                End If
            End If
        Else
            MsgBox(RM.GetString("This mix contains no constituent feeds, so it was not added to the recipe:") & vbCrLf & vbCrLf & vbTab & GetFeedName(transferFeedID), _
                   MsgBoxStyle.Information, _
                   RM.GetString("Cannot Add Empty Mixes to Recipes"))
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs when the mix-definition dialog reports a change. The old mix amount is read from column
    ''' 2 of selRow, so selRow must still point at the mix's row. The new ration total is the old
    ''' total plus the change in the mix. For example, a total of 20 with the mix going from 5 to 7
    ''' gives 22.
    ''' </summary>
    Private Sub CompDef_CompDefChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompDef.CompDefChanged
        Dim compID As String = CompDef.Comp.ID()
        Dim compName As String = GetFeedName(compID)
        Dim compSource As String = GetSource(compID)
        Dim compSourceID As String = GetSourceID(compID)
        Dim initMixDM As Single = RetrieveWeight(fpRecipe.Sheets(0).Cells(selRow, 2).Value)
        Dim newMixDM As Single = CompDef.DMFed
        Dim newTotalRationDM As Single = workingC.TotalDMFed + (newMixDM - initMixDM)

        Dim lName As String = workingC.Location
        Dim cName As String = workingC.Name
        Dim closing As Boolean = CompDef.Closing

        'Edit the ration composite in the ration 
        workingC.Edit_Ration_Composite(CompDef.Comp, newMixDM)

        'Edit the feeds in the ration
        workingC.Ration.Edit_DM_Amount(compID, initMixDM, newMixDM, My.Settings.UserID)

        'Update the ration DM
        Call Farm.Edit_Cattle_Group(lName, cName, "TotalDMFed", newTotalRationDM)

        'Edit the Composite
        Call Action__Edit_Farm_Composite(CompDef.Comp, workingC.ID, Action_Caller.Recipe_Screen, True, True)

        Call Action__Edit_Ration_Amount(LocationName, CattleName, workingC.TotalDMFed, compID, initMixDM, newMixDM, True, Action_Caller.Recipe_Screen, True, False)
        Call SetUp_Composite_Buttons()
        Process_Screen_Actions()
    End Sub

    ''' <summary>
    ''' Enables the recipe menu's items according to one of three states, and leaves separators and
    ''' other items untouched. With a recipe loaded, every item is enabled. With only a recipe name
    ''' set, only create, assign, select and delete are enabled. With neither, the result depends on
    ''' whether the create item has a submenu.
    ''' </summary>
    Public Sub Format_Recipes_Context_Menu()

        If Not workingC Is Nothing AndAlso Not workingC.Ration.Recipe Is Nothing Then
            For Each tsmi As Object In RecipesContextMenuStrip.Items
                If TypeOf tsmi Is ToolStripMenuItem Then
                    DirectCast(tsmi, ToolStripMenuItem).Enabled = True
                End If
            Next
        ElseIf Trim(RecipeName) <> "" Then
            For Each tsmi As Object In RecipesContextMenuStrip.Items
                If TypeOf tsmi Is ToolStripMenuItem Then
                    Select Case DirectCast(tsmi, ToolStripMenuItem).Name
                        Case "con_tsmCreateRecipe", "con_tsmAssignRecipe", _
                        "con_tsmSelectRecipe", "con_tsmDeleteRecipe"
                            DirectCast(tsmi, ToolStripMenuItem).Enabled = True
                        Case Else
                            DirectCast(tsmi, ToolStripMenuItem).Enabled = False
                    End Select
                End If
            Next
        Else
            ' With no recipe name, create is enabled only if it has submenu items, and select is
            ' also enabled only if the recipe list has entries. Without submenu items, every item
            ' is disabled.
            If con_tsmCreateRecipe.HasDropDownItems Then
                For Each tsmi As Object In RecipesContextMenuStrip.Items
                    If TypeOf tsmi Is ToolStripMenuItem Then
                        Select Case DirectCast(tsmi, ToolStripMenuItem).Name
                            Case "con_tsmCreateRecipe"
                                DirectCast(tsmi, ToolStripMenuItem).Enabled = True
                            Case "con_tsmSelectRecipe"
                                If cboRecipe.Items.Count > 0 Then
                                    DirectCast(tsmi, ToolStripMenuItem).Enabled = True
                                Else
                                    DirectCast(tsmi, ToolStripMenuItem).Enabled = False
                                End If
                            Case Else
                                DirectCast(tsmi, ToolStripMenuItem).Enabled = False
                        End Select
                    End If
                Next
            Else
                For Each tsmi As Object In RecipesContextMenuStrip.Items
                    If TypeOf tsmi Is ToolStripMenuItem Then
                        DirectCast(tsmi, ToolStripMenuItem).Enabled = False
                    End If
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Records the cell being edited. For cells outside the first column it also keeps the value
    ''' from before the edit in RecipeHoldVal. No value is kept for the feed-name column.
    ''' </summary>
    Private Sub fpRecipe_EditModeOn(sender As Object, e As EventArgs) Handles fpRecipe.EditModeOn
        selRow = fpRecipe.Sheets(0).ActiveCell.Row.Index
        selCol = fpRecipe.Sheets(0).ActiveCell.Column.Index
        If fpRecipe.ActiveSheet.ActiveCell.Column.Index = 0 Then
            'do nothing
        Else
            RecipeHoldVal = fpRecipe.ActiveSheet.ActiveCell.Value
        End If
    End Sub
#End Region

#End Region

End Class

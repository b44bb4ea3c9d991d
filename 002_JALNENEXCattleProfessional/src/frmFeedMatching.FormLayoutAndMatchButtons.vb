' Keeps two spreadsheet grids in step so a maintainer can link a farm feed to a feedbank feed, and
' saves the window size, location and state in My.Settings. A match takes two steps: checking a
' farm feed's select cell stores its ID in CurrentSelectedFdIDFarmFeeds, then clicking a feedbank
' row's match button calls HandleMatchFeed. HandleMatchFeed checks the pair with IsMatchAllowed,
' then adds the match to AllFeedMatches and to the database. HandleDeleteMatch reverses this,
' removing the match from the list and the database and turning the feedbank row's locked cell
' back into a button. Both paths then rebuild the matched-feed dictionaries and the counts, so
' later checks see the change.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports System.Data.OleDb

Partial Public Class frmFeedMatching
    Inherits System.Windows.Forms.Form

#Region " Form Variables "



    ''' <summary>
    ''' Links the two steps of a match. HandleSelectFarmFeed sets it when a select cell is checked
    ''' and sets it to "" when that cell is unchecked. HandleMatchFeed clears it after a successful
    ''' match. HandleButtonClickedFeedbankFeeds refuses to match while it is Nothing or "".
    ''' </summary>
    Private CurrentSelectedFdIDFarmFeeds As String

    ''' <summary>
    ''' The auto-sort handler sets this to ClickedCellType.OtherCell. That is its only assignment in
    ''' this code.
    ''' </summary>
    Private LastCellClickedTypeFarmFeeds As ClickedCellType

#End Region


#Region " Control Event Handlers "

    ''' <summary>
    ''' Does nothing until FormShown is True, so resizes during setup are not saved. A maximize is
    ''' undone and replaced by a normal window at the top-left corner.
    ''' </summary>
    Private Sub frmFeedMatching_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Scales MaxSize() down. For example, a 1000x800 maximum gives a 970x776 window.
        Dim ResizeFactor As Single = 0.97 '97%

        Dim MaxSz As New Size

        ' Without this guard, resizes made while the form is being built would overwrite the saved
        ' settings.
        If Me.FormShown = True Then

            Me.SuspendLayout()

            ' The form must leave the maximized state first, because size and location cannot be
            ' set while maximized.
            If Me.WindowState = FormWindowState.Maximized Then
                'Note: The form must be in normal state to set its size.
                Me.WindowState = FormWindowState.Normal

                'Set the form's size and location after exiting maximized state.
                Me.Location = New Point(0, 0)

                MaxSz = MaxSize()
                Dim NewWd As Integer = MaxSz.Width * ResizeFactor
                Dim NewHt As Integer = MaxSz.Height * ResizeFactor
                Me.Size = New Size(NewWd, NewHt)

            End If

            ' Every resize after the form is shown is saved. The state saved here is never
            ' Maximized, because that state was changed to Normal above.
            My.Settings.frmFeedMatchingSize = Me.Size
            My.Settings.frmFeedMatchingLocation = Me.Location
            My.Settings.frmFeedMatchingState = Me.WindowState

            ' Both sheets get the same ExtendColumn call used after each redraw, so their layout
            ' follows the new form size.
            ExtendColumn(Me.fpsFarmFeeds, 1, 0, False)
            ExtendColumn(Me.fpsFeedbankFeeds, 1, 0, False)

            Me.ResumeLayout(True)

        End If

    End Sub


#End Region


#Region " Form GUI Setup "


#Region " Form Size, Location, State "

    ''' <summary>
    ''' Order matters: SetupFormState can replace the size and location that the first two calls
    ''' restored.
    ''' </summary>
    Private Sub SetupFormSizeLocState()
        SetupFormSize()
        SetupFormLocation()
        SetupFormState()
    End Sub

    ''' <summary>
    ''' Either side under 200 pixels counts as unusable. For example, a saved 150x600 size is
    ''' replaced by the default size, and the default is written back to the settings.
    ''' </summary>
    Private Sub SetupFormSize()
        '-- Set the Size of the form, based on MySettings
        If My.Settings.frmFeedMatchingSize.Height < 200 Or My.Settings.frmFeedMatchingSize.Width < 200 Then
            'Protect against super-small or unseeable form, caused by corrupt settings, etc.
            Me.Height = FormDefaultHeight
            Me.Width = FormDefaultWidth
            My.Settings.frmFeedMatchingSize = Me.Size
        Else
            Me.Height = My.Settings.frmFeedMatchingSize.Height
            Me.Width = My.Settings.frmFeedMatchingSize.Width
        End If
    End Sub

    ''' <summary>
    ''' Only negative coordinates are clamped, so a window saved at (-8,-8) opens at (0,0). Settings
    ''' are rewritten only when a value changed.
    ''' </summary>
    Private Sub SetupFormLocation()
        'Set the location of the form, based on MySettings
        'Don't allow a location that has the titlebar off screen.
        Dim NeedSave As Boolean = False

        Me.Location = My.Settings.frmFeedMatchingLocation

        If Me.Left < 0 Then
            Me.Left = 0
            NeedSave = True
        End If

        If Me.Top < 0 Then
            Me.Top = 0
            NeedSave = True
        End If

        If NeedSave = True Then
            My.Settings.frmFeedMatchingLocation = Me.Location
        End If
    End Sub

    ''' <summary>
    ''' A window saved as Minimized or Maximized reopens Normal at (0,0) with the default size. The
    ''' default size is also saved. A Normal state keeps the restored size and location.
    ''' </summary>
    Private Sub SetupFormState()
        'Set the windowstate of the form, based on MySettings
        'If form was minimized before closing, set it to normal
        If My.Settings.frmFeedMatchingState = FormWindowState.Minimized Then
            Me.Left = 0
            Me.Top = 0
            Me.Height = FormDefaultHeight
            Me.Width = FormDefaultWidth
            My.Settings.frmFeedMatchingSize = Me.Size
            Me.WindowState = FormWindowState.Normal
        ElseIf My.Settings.frmFeedMatchingState = FormWindowState.Maximized Then
            Me.Left = 0
            Me.Top = 0
            Me.Height = FormDefaultHeight
            Me.Width = FormDefaultWidth
            My.Settings.frmFeedMatchingSize = Me.Size
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' The state is always recorded as Normal, whatever it was, and then the size and location are
    ''' saved from the normal bounds.
    ''' </summary>
    Private Sub SaveFormSizeLocState()
        'If you want the form to open in a certain size, put it in that size, then call this.

        If Me.WindowState = FormWindowState.Minimized OrElse Me.WindowState = FormWindowState.Maximized Then
            Me.SuspendLayout()
            'Must be in normal state to save size or location.
            Me.WindowState = FormWindowState.Normal
        End If

        My.Settings.frmFeedMatchingState = FormWindowState.Normal

        SaveFormSize()
        SaveFormLocation()

    End Sub

    ''' <summary>
    ''' A zero width or height is replaced by the default size before saving, so the next
    ''' SetupFormSize never sees a zero size.
    ''' </summary>
    Private Sub SaveFormSize()
        'If you want the form to open in a certain size, put it in that size, then call this.
        If Me.Size.Height = 0 Or Me.Size.Width = 0 Then
            Me.SuspendLayout()
            Me.Height = FormDefaultHeight
            Me.Width = FormDefaultWidth
            My.Settings.frmFeedMatchingSize = Me.Size
        Else
            My.Settings.frmFeedMatchingSize = Me.Size
        End If
    End Sub

    Private Sub SaveFormLocation()
        'If you want the form to open in a certain location, put it in that location, then call this.
        My.Settings.frmFeedMatchingLocation = Me.Location
    End Sub

    ''' <summary>
    ''' Minimized is stored as Normal. Maximized is stored as it is, but SetupFormState resets it to
    ''' Normal at the next setup.
    ''' </summary>
    Private Sub SaveFormState()
        'If you want the form to open in a certain window state, put it in that state, then call this.
        If Me.WindowState = FormWindowState.Minimized Then
            My.Settings.frmFeedMatchingState = FormWindowState.Normal
        Else
            My.Settings.frmFeedMatchingState = Me.WindowState
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Redraws the farm sheet first, then the feedbank sheet.
    ''' </summary>
    Private Sub ReDrawForm()
        ReDrawFarmFeeds()
        ReDrawFeedbankFeeds()
    End Sub

    ''' <summary>
    ''' Rebuilds the farm sheet from FilteredFarmFeeds: clear it, size it, set it up, fill the rows,
    ''' then size the columns.
    ''' </summary>
    Private Sub ReDrawFarmFeeds()

        Me.fpsFarmFeeds.SuspendLayout()

        Dim i As Integer
        With Me.fpsvFarmFeeds
            ' Passing False also clears formatting, and the loop resets each row's back color, so
            ' rows from the previous draw keep nothing.
            .ClearRange(0, 0, .RowCount, .ColumnCount, False)
            For i = 0 To .RowCount - 1
                .Rows(i).ResetBackColor()
                ' Makes the select column plain text on every old row, so rows beyond a shorter
                ' new list do not keep a clickable control.
                .Cells(i, SelectColFarmFeeds).CellType = GeneralTextCT
            Next
            .ColumnCount = 8
            ' The sheet always has at least as many rows as fit on screen minus one, and never
            ' fewer than one. For example, 25 feeds with room for 30 rows gives 29 rows, and 40
            ' feeds gives 40 rows.
            Dim ExpectedRows As Integer = NumRowsToFit(Me.fpsFarmFeeds) - 1
            If ExpectedRows < 1 Then ExpectedRows = 1
            .RowCount = Math.Max(Me.FilteredFarmFeeds.Count, ExpectedRows)
        End With

        SetupFpSpreadFarmFeeds()

        PopulateRowsFarmFeeds(Me.fpsvFarmFeeds, Me.FeedRowsStartFarmFeeds, Me.SelectColFarmFeeds, Me.FilteredFarmFeeds)
        ' Auto-sizing runs before the fixed widths below, so it cannot overwrite them.
        AutoSizeAllColumnsInFPSheet(Me.fpsFarmFeeds, 0, Me.ColHeaderColWidthFarmFeeds, -1, -1, 1.0F)


        ' The select and delete columns are looked up by key and given fixed widths.
        Me.fpsvFarmFeeds.Columns("SelectFeed").Width = Me.SelectFeedColWidth
        Me.fpsvFarmFeeds.Columns("DeleteMatch").Width = Me.DeleteMatchColWidth

        AutoSizeColumnHeaderRows(Me.fpsFarmFeeds, 0, -1, -1)
        ExtendColumn(Me.fpsFarmFeeds, 1, 0, False)

        ' The sheet takes focus before layout resumes.
        Me.fpsFarmFeeds.Focus()
        Me.fpsFarmFeeds.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Works like ReDrawFarmFeeds, but with 5 columns and the match column in place of the select
    ''' column.
    ''' </summary>
    Private Sub ReDrawFeedbankFeeds()

        Me.fpsFeedbankFeeds.SuspendLayout()

        Dim i As Integer
        With Me.fpsvFeedbankFeeds
            .ClearRange(0, 0, .RowCount, .ColumnCount, False)
            For i = 0 To .RowCount - 1
                .Rows(i).ResetBackColor()
                ' Makes the match column plain text on every old row, so leftover rows do not keep
                ' a match button.
                .Cells(i, Me.MatchColFeedbankFeeds).CellType = GeneralTextCT
            Next
            .ColumnCount = 5
            Dim ExpectedRows As Integer = NumRowsToFit(Me.fpsFeedbankFeeds) - 1
            If ExpectedRows < 1 Then ExpectedRows = 1
            .RowCount = Math.Max(Me.FilteredFeedbankFeeds.Count, ExpectedRows)
        End With

        SetupFpSpreadFeedbankFeeds()

        ' Rebuilds the feedbank lists with an empty argument after the row count is set and before
        ' the rows are filled.
        CreateBothFeedbankFeedsLists("")

        PopulateRowsFeedbankFeeds(Me.fpsvFeedbankFeeds, Me.FeedRowsStartFeedbankFeeds, Me.MatchColFeedbankFeeds, Me.FilteredFeedbankFeeds)
        AutoSizeAllColumnsInFPSheet(Me.fpsFeedbankFeeds, 0, Me.ColHeaderColWidthFeedbankFeeds, -1, -1, 1.0F)

        ' Runs after auto-sizing, so this fixed width is the one that remains.
        Me.fpsvFeedbankFeeds.Columns("MatchFeed").Width = Me.MatchFeedColWidth

        AutoSizeColumnHeaderRows(Me.fpsFeedbankFeeds, 0, -1, -1)
        ExtendColumn(Me.fpsFeedbankFeeds, 1, 0, False)

        Me.fpsFeedbankFeeds.Focus()
        Me.fpsFeedbankFeeds.ResumeLayout()

    End Sub

    Private Sub fpsFarmFeeds_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles fpsFarmFeeds.ButtonClicked
        HandleButtonClicked(e.Row, e.Column)
    End Sub

    ''' <summary>
    ''' Only rows that hold a filtered farm feed respond. For example, with a start row of 2 and 10
    ''' feeds, only rows 2 to 11 respond. The column then chooses between selecting the feed and
    ''' deleting its match.
    ''' </summary>
    Private Sub HandleButtonClicked(row As Integer, col As Integer)

        Me.Cursor = Cursors.WaitCursor


        If row >= Me.FeedRowsStartFarmFeeds And row <= (Me.FeedRowsStartFarmFeeds + (Me.FilteredFarmFeeds.Count - 1)) Then


            If col = Me.SelectColFarmFeeds Then
                HandleSelectFarmFeed(row)
            ElseIf col = Me.FFDeleteColMatchingFeeds Then

                ' Builds the farm feed ID by joining cells 1 to 4 with hyphens; "A","B","C","D"
                ' becomes "A-B-C-D". HandleDeleteMatch compares this string with
                ' clsFdMatchFeed.ID, so the two must be in the same form.
                Dim F1ID As String = fpsvFarmFeeds.Cells(row, 1).Text
                Dim F2ID As String = fpsvFarmFeeds.Cells(row, 2).Text
                Dim F3ID As String = fpsvFarmFeeds.Cells(row, 3).Text
                Dim F4ID As String = fpsvFarmFeeds.Cells(row, 4).Text
                Dim FarmFeedID As String = F1ID & "-" & F2ID & "-" & F3ID & "-" & F4ID
                ' Passing False deletes without asking for confirmation.
                HandleDeleteMatch(row, FarmFeedID, False)

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Makes the farm feeds behave like single-choice options. Checking one selects it and clears
    ''' the others. Unchecking clears it and the current selection.
    ''' </summary>
    Private Sub HandleSelectFarmFeed(Row As Integer)

        ' The row Tag holds the feed ID. Other code in this file finds rows with Rows(ID) using
        ' the same string.
        Dim SelectedFeedID As String = CType(Me.fpsvFarmFeeds.Rows(Row).Tag, String)

        ' Ends the edit on the clicked cell, so the check value read next includes this click.
        DirectCast(Me.fpsvFarmFeeds.ActiveCell.CellType, FarPoint.Win.Spread.CellType.IEditor).StopEditing()


        If CType(Me.fpsvFarmFeeds.Cells(Row, Me.SelectColFarmFeeds).Value, Boolean) = True Then

            ' Checking one feed sets every other filtered feed's IsSelected to False.
            For Each FdMF As clsFdMatchFeed In Me.FilteredFarmFeeds
                If FdMF.ID = SelectedFeedID Then
                    FdMF.IsSelected = True
                    Me.CurrentSelectedFdIDFarmFeeds = FdMF.ID
                Else
                    FdMF.IsSelected = False
                End If
            Next

        Else

            ' When a feed is unchecked, only that feed changes, and the loop stops at the first
            ' matching ID.
            For Each FdMF As clsFdMatchFeed In Me.FilteredFarmFeeds
                If FdMF.ID = SelectedFeedID Then
                    FdMF.IsSelected = False
                    Me.CurrentSelectedFdIDFarmFeeds = ""
                    Exit For
                End If
            Next

        End If

        ' The whole sheet is rebuilt from the updated IsSelected flags.
        ReDrawFarmFeeds()

    End Sub

    Private Sub fpsMatchingFeeds_ButtonClicked(sender As Object, e As EditorNotifyEventArgs)
        HandleButtonClickedMatchingFeeds(e.Row, e.Column)
    End Sub

    ''' <summary>
    ''' The row range is based on the filtered farm feed count, and the feed ID is read from the
    ''' farm sheet's cells. A delete only goes ahead when AllFeedMatches exists and is not empty.
    ''' </summary>
    Private Sub HandleButtonClickedMatchingFeeds(row As Integer, col As Integer)

        Dim Msg As String
        Dim Title As String = ""

        Me.Cursor = Cursors.WaitCursor

        If row >= Me.FeedRowsStartMatchingFeeds And row <= (Me.FeedRowsStartMatchingFeeds + (Me.FilteredFarmFeeds.Count - 1)) Then


            If col = Me.DeleteColMatchingFeeds Then
                'Delete Match Here

                If IsNothing(Me.AllFeedMatches) Then
                    Msg = RM.GetString("You are trying to delete a Feed Match, but none exist.") & vbNewLine & vbNewLine & _
                          RM.GetString("Please try again.")
                    Title = RM.GetString("Error Deleting Matched Feed")
                    MsgBox(Msg, MsgBoxStyle.Information, Title)
                    ' The cursor is restored here because Exit Sub skips the reset at the end of
                    ' the method.
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                If Me.AllFeedMatches.Count <= 0 Then
                    Msg = RM.GetString("You are trying to delete a Feed Match, but none exist.") & vbNewLine & vbNewLine & _
                          RM.GetString("Please try again.")
                    Title = RM.GetString("Error Deleting Matched Feed")
                    MsgBox(Msg, MsgBoxStyle.Information, Title)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If


                Dim F1ID As String = fpsvFarmFeeds.Cells(row, 1).Text
                Dim F2ID As String = fpsvFarmFeeds.Cells(row, 2).Text
                Dim F3ID As String = fpsvFarmFeeds.Cells(row, 3).Text
                Dim F4ID As String = fpsvFarmFeeds.Cells(row, 4).Text
                Dim FarmFeedID As String = F1ID & "-" & F2ID & "-" & F3ID & "-" & F4ID
                HandleDeleteMatch(row, FarmFeedID, False)

            End If


        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Finds the farm feed in FilteredFarmFeeds, then the first match whose FarmFeed.ID equals it.
    ''' It removes that match from memory and from the database, and turns the feedbank row's cell
    ''' back into a "&lt;" match button. When AllFeedMatches exists, the dictionaries and counts are
    ''' rebuilt even if no match was found.
    ''' </summary>
    Private Sub HandleDeleteMatch(ByVal Row As Integer, ByVal FarmFeedID As String, Optional RequireConfirmation As Boolean = False)

        Dim Msg As String
        Dim Title As String = ""

        Dim LocalFarmFeedID As String = FarmFeedID
        Dim FarmFeed As clsFdMatchFeed = Nothing
        Dim FBFeed As clsFdMatchFeed = Nothing
        Dim FdMt As clsFdMatch = Nothing
        Dim FBRowIndex As Integer

        FarmFeed = New clsFdMatchFeed
        FBFeed = New clsFdMatchFeed

        Try
            ' Find returns Nothing when no feed has the ID. Any exception from the lookup, such as
            ' FilteredFarmFeeds being Nothing, shows the same message.
            FarmFeed = Me.FilteredFarmFeeds.Find(Function(ff) ff.ID = LocalFarmFeedID)
            If IsNothing(FarmFeed) Then
                Msg = RM.GetString("You are trying to delete the match for Farm Feed: ") & vbNewLine & vbNewLine & _
                      LocalFarmFeedID & vbNewLine & vbNewLine & _
                      RM.GetString("and the Feed was not found in the current Farm Feeds. ") & vbNewLine & vbNewLine & _
                      RM.GetString("Please try again.")
                Title = RM.GetString("Error Deleting Feed Match")
                MsgBox(Msg, MsgBoxStyle.Information, Title)
                Exit Sub
            End If
        Catch ex As Exception
            Msg = RM.GetString("You are trying to delete the match for Farm Feed: ") & vbNewLine & vbNewLine & _
                  LocalFarmFeedID & vbNewLine & vbNewLine & _
                  RM.GetString("and the Feed was not found in the current Farm Feeds. ") & vbNewLine & vbNewLine & _
                  RM.GetString("Please try again.")
            Title = RM.GetString("Error Deleting Feed Match")
            MsgBox(Msg, MsgBoxStyle.Information, Title)
            Exit Sub
        End Try


        If Not IsNothing(Me.AllFeedMatches) Then


            ' Find returns only the first match for this farm feed. If a farm feed has several
            ' matches, each delete removes just one of them.
            FdMt = Me.AllFeedMatches.Find(Function(fm) fm.FarmFeed.ID = LocalFarmFeedID)

            If Not IsNothing(FdMt) Then

                If RequireConfirmation = True Then

                    Msg = RM.GetString("You are about to delete the match between Farm Feed: ") & vbNewLine & vbNewLine & _
                          LocalFarmFeedID & vbNewLine & vbNewLine & _
                          RM.GetString("and Feedbank Feed: ") & vbNewLine & vbNewLine & _
                          FdMt.FeedbankFeed.ID & vbNewLine & vbNewLine & _
                          RM.GetString("Do you want to continue?")
                    Title = RM.GetString("Delete Feed Match?")
                    If MsgBox(Msg, MsgBoxStyle.YesNo, Title) = MsgBoxResult.Yes Then

                        ' The match is removed from the in-memory list first, then from the
                        ' database through FeedMatchesDBConn.
                        Me.AllFeedMatches.Remove(FdMt)
                        FeedMatchDBDeleteMatch(Me.FeedMatchesDBConn, FdMt)

                        Try
                            FBFeed = FdMt.FeedbankFeed

                            With Me.fpsvFeedbankFeeds
                                ' Finds the feedbank row whose key is the matched feed's ID. Any
                                ' failure in this block, for example no row with that ID, is
                                ' caught, so the deletion still completes.
                                FBRowIndex = .Rows(FBFeed.ID).Index
                                ' Undoes what HandleMatchFeed did to this cell: restores the
                                ' button type, unlocks it, unchecks it, sets its "<" text, resets
                                ' the row color and clears the feed's IsSelected.
                                .Cells(FBRowIndex, Me.MatchColFeedbankFeeds).CellType = btnMatchFeedCT
                                .Cells(FBRowIndex, Me.MatchColFeedbankFeeds).Locked = False
                                .Cells(FBRowIndex, Me.MatchColFeedbankFeeds).Value = False
                                .Cells(FBRowIndex, Me.MatchColFeedbankFeeds).Text = "<"
                                .Rows(FBRowIndex).ResetBackColor()
                                Me.FilteredFeedbankFeeds.Find(Function(bfa) bfa.ID = FBFeed.ID).IsSelected = False
                            End With

                        Catch ex As Exception
                            Dim xxx As String = ex.Message
                        End Try

                        ' On the confirmed path, the farm rows are refilled and the feedbank sheet
                        ' is fully redrawn.
                        PopulateRowsFarmFeeds(Me.fpsvFarmFeeds, Me.FeedRowsStartFarmFeeds, Me.SelectColFarmFeeds, Me.FilteredFarmFeeds)
                        ReDrawFeedbankFeeds()

                    End If

                Else
                    'Do not require confirmation

                    Me.AllFeedMatches.Remove(FdMt)
                    FeedMatchDBDeleteMatch(Me.FeedMatchesDBConn, FdMt)

                    Try
                        FBFeed = FdMt.FeedbankFeed

                        With Me.fpsvFeedbankFeeds

                            FBRowIndex = .Rows(FBFeed.ID).Index

                            .Cells(FBRowIndex, Me.MatchColFeedbankFeeds).CellType = btnMatchFeedCT
                            .Cells(FBRowIndex, Me.MatchColFeedbankFeeds).Locked = False
                            .Cells(FBRowIndex, Me.MatchColFeedbankFeeds).Value = False
                            .Cells(FBRowIndex, Me.MatchColFeedbankFeeds).Text = "<"
                            .Rows(FBRowIndex).ResetBackColor()
                            Me.FilteredFeedbankFeeds.Find(Function(bfa) bfa.ID = FBFeed.ID).IsSelected = False
                        End With

                    Catch ex As Exception
                    End Try


                    ' On the path without confirmation, only the farm rows are refilled. The
                    ' feedbank sheet keeps the cell-level reset made above.
                    PopulateRowsFarmFeeds(Me.fpsvFarmFeeds, Me.FeedRowsStartFarmFeeds, Me.SelectColFarmFeeds, Me.FilteredFarmFeeds)
                End If

            End If
            ' IsMatchAllowed checks AllFarmFeedMatches, so these dictionaries must be rebuilt
            ' after every change to AllFeedMatches.
            CreateMatchedFeedDictionaries(Me.AllFarmFeeds, Me.AllFeedMatches, Me.AllFarmFeedMatches, Me.AllMatchedFeedbankFeeds, Me.AllMatchedFarmFeeds, Me.IncludeAllDuplicateMatches, False)

            UpdateFarmFeedCounts(True)
            UpdateFeedbankFeedCounts(True)

        End If


    End Sub

    Private Sub fpsFeedbankFeeds_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles fpsFeedbankFeeds.ButtonClicked
        HandleButtonClickedFeedbankFeeds(e.Row, e.Column)
    End Sub

    Private Sub HandleButtonClickedFeedbankFeeds(row As Integer, col As Integer)

        Dim Msg As String
        Dim Title As String = ""

        Me.Cursor = Cursors.WaitCursor


        ' Only rows that hold a filtered feedbank feed respond, and only clicks in the match
        ' column act.
        If row >= Me.FeedRowsStartFeedbankFeeds And row <= (Me.FeedRowsStartFeedbankFeeds + (Me.FilteredFeedbankFeeds.Count - 1)) Then


            If col = Me.MatchColFeedbankFeeds Then

                Dim IsMatchChecked As Boolean = CType(Me.fpsvFeedbankFeeds.Cells(row, Me.MatchColFeedbankFeeds).Value, Boolean)

                ' With no farm feed selected, the match is refused and the clicked cell is
                ' unchecked again, so the grid does not show a match that was never made.
                If IsNothing(Me.CurrentSelectedFdIDFarmFeeds) OrElse _
                   Me.CurrentSelectedFdIDFarmFeeds = "" Then
                    '--Error (do not proceed).
                    Msg = RM.GetString("You are trying to match a Feedbank Feed, but no corresponding Farm Feed is selected.") & vbNewLine & vbNewLine & _
                          RM.GetString("Please select a Farm Feed and try again.")
                    Title = RM.GetString("Error Matching Feeds")
                    MsgBox(Msg, MsgBoxStyle.Information, Title)

                    Me.fpsvFeedbankFeeds.Cells(row, Me.MatchColFeedbankFeeds).Value = False

                Else

                    'Match the current farm feed
                    HandleMatchFeed(row, False)

                End If

            End If
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Pairs the feedbank feed in this row, found by the row's Tag, with the farm feed in
    ''' CurrentSelectedFdIDFarmFeeds. Nothing happens if no filtered feedbank feed has that ID. A
    ''' match refused by IsMatchAllowed only clears that feed's IsSelected.
    ''' </summary>
    Private Sub HandleMatchFeed(Row As Integer, Optional RequireConfirmation As Boolean = False)

        Dim Msg As String
        Dim Title As String = ""

        Dim NewMatch As clsFdMatch
        Dim FarmFeed As New clsFdMatchFeed
        Dim FeedbankFeed As New clsFdMatchFeed


        Dim FeedbankFdID As String = CType(Me.fpsvFeedbankFeeds.Rows(Row).Tag, String)

        'Get the feed that the feedbank match is going to match to
        Try
            ' If the selected farm feed is missing from the filtered list, or the lookup throws,
            ' the clicked match cell is unchecked and nothing is added.
            FarmFeed = Me.FilteredFarmFeeds.Find(Function(ff) ff.ID = Me.CurrentSelectedFdIDFarmFeeds)
            If IsNothing(FarmFeed) Then
                Msg = RM.GetString("You are trying to match Farm Feed: ") & vbNewLine & vbNewLine & _
                      Me.CurrentSelectedFdIDFarmFeeds & vbNewLine & vbNewLine & _
                      RM.GetString("and it was not located in the current Farm Feeds. ") & vbNewLine & vbNewLine & _
                      RM.GetString("Please try again.")
                Title = RM.GetString("Error Matching Feeds")
                MsgBox(Msg, MsgBoxStyle.Information, Title)
                Me.fpsvFeedbankFeeds.Cells(Row, Me.MatchColFeedbankFeeds).Value = False
                Exit Sub
            End If
        Catch ex As Exception
            Msg = RM.GetString("You are trying to match Farm Feed: ") & vbNewLine & vbNewLine & _
                  Me.CurrentSelectedFdIDFarmFeeds & vbNewLine & vbNewLine & _
                  RM.GetString("and it was not located in the current Farm Feeds. ") & vbNewLine & vbNewLine & _
                  RM.GetString("Please try again.")
            Title = RM.GetString("Error Matching Feeds")
            MsgBox(Msg, MsgBoxStyle.Information, Title)
            Me.fpsvFeedbankFeeds.Cells(Row, Me.MatchColFeedbankFeeds).Value = False
            Exit Sub
        End Try


        For Each bff As clsFdMatchFeed In Me.FilteredFeedbankFeeds
            If bff.ID = FeedbankFdID Then

                If IsMatchAllowed(FeedbankFdID, _
                          Me.AllFarmFeeds, _
                          Me.FilteredFarmFeeds, _
                          Me.AllFarmFeedMatches) Then

                    ' The match is added to AllFeedMatches and then written to the database
                    ' through FeedMatchesDBConn.
                    NewMatch = New clsFdMatch(FarmFeed, bff)

                    If Not IsNothing(NewMatch) Then
                        Me.AllFeedMatches.Add(NewMatch)
                    End If

                    FeedMatchDBAddMatch(Me.FeedMatchesDBConn, NewMatch, True)

                    ' The farm row is found by the selected ID, so this lookup must come before
                    ' the ID is cleared on the line after next.
                    Dim R As Integer = Me.fpsvFarmFeeds.Rows(Me.CurrentSelectedFdIDFarmFeeds).Index
                    Me.fpsvFarmFeeds.Cells(R, Me.SelectColFarmFeeds).Value = False
                    Me.CurrentSelectedFdIDFarmFeeds = ""
                    FarmFeed.IsSelected = False
                    bff.IsSelected = True

                    With Me.fpsvFeedbankFeeds
                        ' Clearing and locking the match cell removes its button, so the same
                        ' feedbank feed cannot be matched again from this row. MatchedRowBackColor
                        ' marks the row. HandleDeleteMatch reverses these steps.
                        .ClearRange(Row, Me.MatchColFeedbankFeeds, 1, 1, False)
                        .Cells(Row, Me.MatchColFeedbankFeeds).Text = ""
                        .Cells(Row, Me.MatchColFeedbankFeeds).Value = ""
                        .Cells(Row, Me.MatchColFeedbankFeeds).Locked = True
                        .Rows(Row).BackColor = Me.MatchedRowBackColor
                    End With


                    PopulateRowsFarmFeeds(Me.fpsvFarmFeeds, Me.FeedRowsStartFarmFeeds, Me.SelectColFarmFeeds, Me.FilteredFarmFeeds)

                    ' The dictionaries are rebuilt so that the next IsMatchAllowed call sees this
                    ' feedbank feed as used.
                    CreateMatchedFeedDictionaries(Me.AllFarmFeeds, Me.AllFeedMatches, Me.AllFarmFeedMatches, Me.AllMatchedFeedbankFeeds, Me.AllMatchedFarmFeeds, Me.IncludeAllDuplicateMatches, False)

                    UpdateFarmFeedCounts(True)
                    UpdateFeedbankFeedCounts(True)

                    ' Stops at the first feedbank feed with this ID.
                    Exit For

                Else
                    bff.IsSelected = False
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns False without a message when the ID is Nothing or shorter than 7 characters, so
    ''' "12345" is refused silently, or when there are no farm feeds. It warns and returns False
    ''' when a farm feed already has the same ID, or when any existing match already uses this
    ''' feedbank feed. Otherwise it returns True.
    ''' </summary>
    Private Function IsMatchAllowed(ByVal FeedbankFdID As String, _
                                    ByVal AllFarmFds As List(Of clsFdMatchFeed),
                                    ByVal FilteredFarmFds As List(Of clsFdMatchFeed),
                                    ByVal FdMatches As List(Of clsFdMatch)) As Boolean


        Dim Msg As String
        Dim Title As String
        Dim Style As MsgBoxStyle
        Dim LocalFdBnkID As String = FeedbankFdID


        If IsNothing(LocalFdBnkID) OrElse _
           LocalFdBnkID.Length < 7 Then
            Return False
        ElseIf IsNothing(AllFarmFds) OrElse _
                AllFarmFds.Count < 1 Then
            Return False
        Else

            ' A feedbank ID that equals a farm feed's ID is refused, because the two kinds of feed
            ' would then share an ID.
            If Not IsNothing(AllFarmFds.Find(Function(ff) ff.ID = LocalFdBnkID)) Then
                Msg = RM.GetString("You cannot make the proposed match.") & vbNewLine & vbNewLine & _
                      RM.GetString("There is already a Feed on your Farm with the same ID, and duplicate IDs are not allowed.") & vbNewLine & vbNewLine & _
                      vbTab & LocalFdBnkID & vbNewLine & vbNewLine & _
                      RM.GetString("Please try again.")
                Title = RM.GetString("Match Not Allowed")
                Style = MsgBoxStyle.Exclamation
                MsgBox(Msg, Style, Title)
                Return False
            Else

                'Next step is to see if the FeedbankFeed has already been used in a match.
                'Want to give an error message if so.
                For Each FT As clsFdMatch In FdMatches
                    ' Returns at the first existing match that uses this feedbank feed, so each
                    ' feedbank feed can be in only one match.
                    If FT.FeedbankFeed.ID = LocalFdBnkID Then
                        Msg = RM.GetString("You cannot make the proposed match.") & vbNewLine & vbNewLine & _
                              RM.GetString("There is already a Match using the selected Feedbank Feed, and duplicate IDs are not allowed.") & vbNewLine & vbNewLine & _
                              LocalFdBnkID & vbNewLine & vbNewLine & _
                              RM.GetString("Please try again.")
                        Title = RM.GetString("Match Not Allowed")
                        Style = MsgBoxStyle.Exclamation
                        MsgBox(Msg, Style, Title)
                        Return False
                    End If
                Next

                'If code drops through, match is allowed.
                Return True

            End If

        End If

    End Function

    ''' <summary>
    ''' Records the column, direction and column tag the user sorted by, and sets
    ''' SpreadIsAutoSortingFarmFeeds to True.
    ''' </summary>
    Private Sub fpsFarmFeeds_AutoSortingColumn(sender As Object, e As FarPoint.Win.Spread.AutoSortingColumnEventArgs) Handles fpsFarmFeeds.AutoSortingColumn

        Me.AutoSortColNumFarmFeeds = e.Column
        Me.AutoSortAscendingFarmFeeds = e.Ascending
        ' Storing the tag lets SortTheSheetView find the column by tag rather than by position.
        Me.AutoSortColTagFarmFeeds = CStr(Me.fpsvFarmFeeds.Columns(Me.AutoSortColNumFarmFeeds).Tag)
        Me.SpreadIsAutoSortingFarmFeeds = True
        Me.LastCellClickedTypeFarmFeeds = ClickedCellType.OtherCell
        Me.AutoSortCalledByCodeFarmFeeds = False

    End Sub


    ''' <summary>
    ''' Finds the column by its tag and sorts the sheet in the given direction, then sets the
    ''' caller's SpreadIsAutoSorting flag to False. If the tag lookup throws, the method exits
    ''' without sorting and the flag keeps its value.
    ''' </summary>
    Private Sub SortTheSheetView(SheetView As FarPoint.Win.Spread.SheetView, _
                                 SortColTag As String, _
                                 SortAsc As Boolean, _
                                 ByRef SpreadIsAutoSorting As Boolean)

        Dim SortColNum As Integer = -1
        Dim Ascending As Boolean = SortAsc

        Try
            SortColNum = SheetView.Columns(SortColTag).Index
        Catch ex As Exception
            Exit Sub
        End Try


        ' A negative index skips the sort and leaves the flag unchanged.
        If SortColNum >= 0 Then
            SheetView.AutoSortColumn(SortColNum, Ascending)
            SpreadIsAutoSorting = False

        End If
    End Sub

#End Region
End Class

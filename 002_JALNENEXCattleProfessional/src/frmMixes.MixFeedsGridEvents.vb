' Handles clicks, sorting and edit-start events on the mix feeds grid of the mixes form. Clicking
' a snapshot column header copies the snapshot over the working mix or the working mix over the
' snapshot, then rebuilds the feed grid and outputs while SettingUp is true, which the edit-mode
' handler checks so it can skip. Clicking a cell either prepares the right-click menu or, on the
' check column, toggles a feed's optimisation constraint in every held copy of the mix and in the
' farm database. The two sort handlers keep non-feed rows out of an automatic sort and then save
' the new feed order. Starting an edit records the active cell and its value.
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    Private Sub fpMixFeeds_CellClick(sender As Object, e As CellClickEventArgs) Handles fpMixFeeds.CellClick
        Dim iRow As Integer = e.Row
        Dim iCol As Integer = e.Column

        ' The row tag holds the feed ID and is read on every click, header clicks included.
        selFeedID = fpMixFeeds.Sheets(0).Rows(iRow).Tag
        If e.ColumnHeader Then
            If Display_Formula AndAlso My.Settings.Mixes_Show_Snapshot_Columns Then
                Select Case iCol
                    ' Headers 1 and 3 copy the snapshot into the working mix; headers 2 and 4 copy
                    ' the working mix into the snapshot.
                    Case 1, 3
                        If Not IsNothing(snapMix) AndAlso snapMix.Feeds.Count > 0 Then
                            ' The working mix's outputs and feed constraints are held here because
                            ' Mix is replaced below; they are reapplied after the grid is rebuilt,
                            ' so they survive the copy.
                            Dim mxoC As List(Of JALNENEX.Cattle_Class_Library.MixOutput) = Mix.MixOutputs
                            Dim ohfc As Hashtable = Mix.OptFCs
                            If MsgBox(RM.GetString("This action will replace your Working Mix with your Snapshot.") & vbCrLf & vbCrLf &
                                      RM.GetString("Do you wish to continue?"),
                                      MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, RM.GetString("Confirm Replacing Working Mix")) = MsgBoxResult.Cancel Then
                                Exit Sub
                            End If
                            ' When the snapshot has a different name or source, the farm feed is
                            ' renamed first. Its new ID then takes the old ID's place in
                            ' Mix_ID_List and in the combo box.
                            If snapMix.Source <> Mix.Source OrElse snapMix.Name <> Mix.Name Then
                                Dim orgmixID As String = Mix.ID
                                Action__Rename_Feed("Farm", Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID, snapMix.Name, snapMix.Source, snapMix.SourceID, snapMix.Mill_ID, Action_Caller.Composites_Screen, True, True)

                                Dim newMixID As String = GetFeedID(snapMix.Name, snapMix.Source, snapMix.SourceID, snapMix.Mill_ID)
                                selMix = newMixID
                                Dim iRow1 As Integer = -1
                                For r As Integer = 0 To Mix_ID_List.Count - 1
                                    If Mix_ID_List(r) = orgmixID Then
                                        iRow1 = r
                                        Exit For
                                    End If
                                Next
                                ' Inserting after the old entry and then removing it keeps the
                                ' position. For example, [A, B, C] with B renamed to B2 becomes
                                ' [A, B, B2, C], then [A, B2, C].
                                If iRow1 >= 0 Then
                                    Mix_ID_List.Insert(iRow1 + 1, newMixID)
                                    Mix_ID_List.RemoveAt(iRow1)
                                End If
                                iRow1 = cboMixFeeds.SelectedIndex
                                SettingUp = True
                                cboMixFeeds.Items(iRow1) = GetSimplestFeedID(newMixID)
                                SettingUp = False
                            End If
                            ' The working mix becomes a new composite built from the snapshot, and
                            ' each of its feeds is transferred to the farm.
                            Mix = New JALNENEX.Cattle_Class_Library.clsComposite(snapMix)
                            If Mix.Feeds.Count > 0 Then
                                For i As Integer = 0 To Mix.Feeds.Count - 1
                                    Action__Transfer_Feed_To_Farm(Mix.Feeds(i), Action_Caller.Mixes_Screen, True, True)
                                Next
                            End If

                            SettingUp = True
                            Edits_Made = False
                            SetUp_Mix_Feeds_Grid()
                            Mix.Set_Mix_Outputs(mxoC)
                            Mix.Set_Opt_Feed_Constraints(ohfc)
                            SetUp_Mix_Outputs()
                            Size_Mix_Tab(False)
                            SettingUp = False

                            ' With a ration selected, both cattle working copies are reloaded from
                            ' the farm database. The location and cattle come from lists indexed
                            ' by the ration combo's index. Without a ration, the preview and both
                            ' copies are cleared.
                            If cboRation.SelectedIndex >= 0 Then
                                Dim iY As Integer = cboRation.SelectedIndex
                                Dim location As String = Locations(iY)
                                Dim My_Cattle As String = Cattle(iY)
                                workingC = New JALNENEX.Cattle_Class_Library.clsCattle(FarmDB_Get_Cattle(location, My_Cattle), "N/A", True)
                                workingC_w_New_Mix = New JALNENEX.Cattle_Class_Library.clsCattle(FarmDB_Get_Cattle(location, My_Cattle), "N/A", True)
                            Else
                                PreviewMixID = ""
                                workingC = Nothing
                                workingC_w_New_Mix = Nothing
                            End If

                            ' The original-value fields are reset to the restored mix and Save and
                            ' Reset are disabled, so the result counts as having no pending edits.
                            orgName = Mix.Name
                            orgSource = Mix.Source
                            orgPrice = Mix.WorkingPrice
                            orgIWP = Mix.IndependentWorkingPrice
                            btnSaveChanges.Enabled = False
                            btnReset.Enabled = False
                        End If
                    Case 2, 4
                        If MsgBox(RM.GetString("This action will replace your Snapshot with your Working Mix.") & vbCrLf & vbCrLf &
                                  RM.GetString("Do you wish to continue?"),
                                  MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, RM.GetString("Confirm Replacing Snapshot")) = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                        ' The snapshot becomes a new composite built from the working mix. Only
                        ' the grid and outputs are rebuilt; the working mix itself is not changed.
                        snapMix = New JALNENEX.Cattle_Class_Library.clsComposite(Mix)

                        SettingUp = True
                        SetUp_Mix_Feeds_Grid()
                        SetUp_Mix_Outputs()
                        Size_Mix_Tab(False)
                        SettingUp = False
                End Select
            End If
        Else
            If compFeedsRtMouseBtn Then
                ' The context menu is shown only when cell (0,0) has a non-empty tag. Its remove
                ' item is shown only for a row whose tag is a feed ID, not blank or "Total".
                If fpMixFeeds.Sheets(0).Cells(0, 0).Tag <> "" Then
                    cmsCompFeeds.Visible = True

                    If iRow >= 0 Then
                        If selFeedID <> "" And selFeedID <> "Total" Then
                            tsmRemoveFeedID.Text = RM.GetString("Remove") & " '" & GetSimplestFeedID(selFeedID) & "' " & RM.GetString("from Mix")
                            tsmRemoveFeedID.Visible = True
                            sepRemoveMultipleFeeds.Visible = True
                        Else
                            tsmRemoveFeedID.Text = ""
                            tsmRemoveFeedID.Visible = False
                            sepRemoveMultipleFeeds.Visible = False
                        End If
                    End If
                Else
                    cmsCompFeeds.Visible = False
                End If
            Else
                cmsCompFeeds.Visible = False

                ' Column 8 is the feed's check column. The cell still holds its old value here, so
                ' the new Selected state is the inverse: a cell reading True gives Selected =
                ' False.
                If e.Column = 8 Then 'If you mouse_up on the check column for the feed
                    Dim fID As String = fpMixFeeds.ActiveSheet.Rows(e.Row).Tag
                    If fID <> "" And fID <> "Total" Then
                        Dim hfc As JALNENEX.Cattle_Class_Library.MixFeedConstraint = Mix.OptFCs(fID)
                        ' A new constraint is built with the existing minimum and maximum. It is
                        ' applied to the working mix, the snapshot if there is one, the original
                        ' mix and the farm database, so all copies agree.
                        Dim fc As New JALNENEX.Cattle_Class_Library.MixFeedConstraint
                        fc.FeedID = hfc.FeedID
                        fc.Selected = Not CBool(fpMixFeeds.ActiveSheet.Cells(e.Row, e.Column).Value)
                        fc.MinVal = hfc.MinVal
                        fc.MaxVal = hfc.MaxVal
                        hfc = Nothing
                        Mix.Set_Feed_Constraint(fc)
                        If Not IsNothing(snapMix) Then snapMix.Set_Feed_Constraint(fc)
                        orgMix.Set_Feed_Constraint(fc)
                        JALNENEX.Cattle.Professional.FarmDB_Set_Mix_Feed_Constraint(Mix, fc)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub fpMixFeeds_AutoSortingColumn(sender As Object, e As AutoSortingColumnEventArgs) Handles fpMixFeeds.AutoSortingColumn
        With fpMixFeeds.ActiveSheet
            ' Rows beyond the feed count, such as the Total row, are frozen at the bottom and left
            ' out of the sort. For example, 12 rows and 10 feeds freeze 2 rows.
            .FrozenTrailingRowCount = .Rows.Count - Mix.Feeds.Count
            e.SortTrailingFrozenRows = False
        End With
    End Sub

    Private Sub fpMixFeeds_AutoSortedColumn(sender As Object, e As AutoSortedColumnEventArgs) Handles fpMixFeeds.AutoSortedColumn
        Dim alFID As New List(Of String)
        Dim aiO As New List(Of Integer)
        Dim fID As String
        With fpMixFeeds.ActiveSheet
            ' After sorting, the first Mix.Feeds.Count rows are read top to bottom. Each row's
            ' column-0 tag gives the feed ID and its index gives the new position, and FloatRow is
            ' updated to the float ingredient's new row.
            For iRow As Integer = 0 To Mix.Feeds.Count - 1
                fID = .Cells(iRow, 0).Tag
                alFID.Add(fID)
                aiO.Add(iRow)
                If fID = Float_Ingredient_ID Then
                    FloatRow = iRow
                End If
            Next
        End With
        If alFID.Count > 0 Then
            Try
                Action__Reorder_Mix_Feeds(selMix, alFID, aiO, Action_Caller.Mixes_Screen, True)
            Catch excpt As Exception
                ' Any failure while reordering is rethrown as an ApplicationException that carries
                ' only the original message.
                Throw New ApplicationException(excpt.Message)
            End Try
        End If
        ' The freeze set before sorting is removed once the order has been saved.
        fpMixFeeds.ActiveSheet.FrozenTrailingRowCount = 0
    End Sub

    Private Sub fpMixFeeds_EditModeOn(sender As Object, e As EventArgs) Handles fpMixFeeds.EditModeOn
        ' Ignored while SettingUp is true. Otherwise the active cell's row, column and value
        ' before editing are saved in curRow, curCol and holdVal_MixFeeds.
        If SettingUp Then
            Exit Sub
        Else
            curRow = fpMixFeeds.GetRootWorkbook.GetActiveWorkbook.Sheets(0).ActiveCell.Row.Index
            curCol = fpMixFeeds.GetRootWorkbook.GetActiveWorkbook.Sheets(0).ActiveCell.Column.Index
            holdVal_MixFeeds = fpMixFeeds.ActiveSheet.ActiveCell.Value
        End If
    End Sub
End Class

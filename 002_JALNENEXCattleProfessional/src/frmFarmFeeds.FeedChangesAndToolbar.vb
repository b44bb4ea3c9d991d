' Keeps the farm-feed grids in step with feed changes made elsewhere, and handles this form's
' toolbar and window events. Adding, editing, renaming and deleting a feed each update FeedIDs
' together with one view list: Feeds_Simple_Feeds or Feeds_Expanded_Feeds, whichever the
' FarmFeeds_View_Option_Simple setting selects. Each then redraws the matching row of that view's
' grid. Several methods find an entry's index in FeedIDs and use that same index in the view list,
' and sometimes as the grid row, so the lists must stay index-aligned. Toolbar handlers open other
' screens, then rebuild the view or the whole form; window events save placement, stop true
' maximizing and reload feedbank data when flagged.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one feed to the active view only if it passes the feed-type filter setting; a rejected
    ''' feed leaves the lists and grid untouched. "Non-Composite" and "Non-Mix" both exclude
    ''' Composite and Mix feeds, and any other value other than ALL must equal FeedType exactly. For
    ''' example, with the setting "Non-Mix", a feed of type "Composite" exits at once.
    ''' </summary>
    Public Sub Add_Farm_Feed(FeedID As String)

        ' Stays -1 unless a simple-grid row with an empty ID cell is found.
        Dim RowCt As Integer = -1

        If My.Settings.FarmFeeds_View_Option_Simple Then
            ' Only the ALL test ignores case; the Non-Composite, Non-Mix and exact FeedType
            ' comparisons are case-sensitive.
            If My.Settings.FarmFeeds_FeedType.ToUpper <> "ALL" Then
                If My.Settings.FarmFeeds_FeedType = "Non-Composite" Or My.Settings.FarmFeeds_FeedType = "Non-Mix" Then
                    If Farm(FeedID).FeedType <> "Composite" And Farm(FeedID).FeedType <> "Mix" Then
                        Feeds_Simple_Feeds.Add(New Fd(Farm(FeedID)))
                        FeedIDs.Add(FeedID)
                    Else
                        Exit Sub
                    End If
                Else
                    If Farm(FeedID).FeedType = My.Settings.FarmFeeds_FeedType Then
                        Feeds_Simple_Feeds.Add(New Fd(Farm(FeedID)))
                        FeedIDs.Add(FeedID)
                    Else
                        Exit Sub
                    End If
                End If
            Else
                Feeds_Simple_Feeds.Add(New Fd(Farm(FeedID)))
                FeedIDs.Add(FeedID)
            End If

            With fpFeeds_Simple.Sheets(0)

                ' Column 4 holds the feed ID, so the first row with a blank ID is reused before
                ' any new row is appended.
                For iRowCt As Integer = 0 To .Rows.Count - 1
                    If .Cells(iRowCt, 4).Text = "" Then
                        RowCt = iRowCt
                        Exit For
                    End If
                Next iRowCt

                If RowCt >= 0 Then
                    SetUp_Feeds_Simple_Row(RowCt)
                Else
                    .Rows.Count += 1
                    SetUp_Feeds_Simple_Row(fpFeeds_Simple.Sheets(0).Rows.Count - 1)
                End If

            End With

            SetUp_Feeds_Simple_Excess_Rows()
        Else
            ' The expanded-view object is fetched before the filter runs, so the fetch happens
            ' even for a feed that is then rejected.
            Dim ThisObject As Object = FarmDB_Get_Feed(Farm(FeedID))

            If My.Settings.FarmFeeds_FeedType.ToUpper <> "ALL" Then
                If My.Settings.FarmFeeds_FeedType = "Non-Composite" Or My.Settings.FarmFeeds_FeedType = "Non-Mix" Then
                    If Farm(FeedID).FeedType <> "Composite" And Farm(FeedID).FeedType <> "Mix" Then
                        Feeds_Expanded_Feeds.Add(ThisObject)
                        FeedIDs.Add(FeedID)
                    Else
                        Exit Sub
                    End If
                Else
                    If Farm(FeedID).FeedType = My.Settings.FarmFeeds_FeedType Then
                        Feeds_Expanded_Feeds.Add(ThisObject)
                        FeedIDs.Add(FeedID)
                    Else
                        Exit Sub
                    End If
                End If
            Else
                Feeds_Expanded_Feeds.Add(ThisObject)
                FeedIDs.Add(FeedID)
            End If

            ' The new object was appended, so its row is Count - 1. For example, with 3 feeds
            ' already listed, RowNum is 3 and the sheet grows to 4 rows if it is shorter.
            Dim RowNum As Integer = Feeds_Expanded_Feeds.Count - 1

            With fpFeeds_Expanded.ActiveSheet
                If .Rows.Count < Feeds_Expanded_Feeds.Count Then .Rows.Count = Feeds_Expanded_Feeds.Count

                ' Picks the row overload by runtime type; anything that is not a clsFeed is cast
                ' to clsComposite.
                If TypeOf ThisObject Is clsFeed Then
                    SetUp_Feeds_Expanded_Row(RowNum, CType(ThisObject, clsFeed))
                Else
                    SetUp_Feeds_Expanded_Row(RowNum, CType(ThisObject, clsComposite))
                End If

            End With

            SetUp_Feeds_Expanded_Excess_Rows()
            Format_Feeds_Expanded_Grid()

        End If

    End Sub

    ''' <summary>
    ''' For "Farm", rebuilds whichever farm view is active; any other location only reloads the
    ''' feedbank feeds.
    ''' </summary>
    Public Sub Feeds_Added(FeedLocation As String)

        If FeedLocation = "Farm" Then

            If My.Settings.FarmFeeds_View_Option_Simple Then
                SetUp_Feeds_Simple_View()
            Else
                SetUp_Feeds_Expanded_Tab()
            End If

        Else
            Get_Feedbank_Feeds(True)
        End If

    End Sub

    ''' <summary>
    ''' In the simple view, this refreshes the cached Fd unless the change is "Edited By". It
    ''' redraws the row only for a "WorkingPrice" change, then recomputes composite prices and
    ''' returns. The expanded path matches the one-argument overload.
    ''' </summary>
    Public Sub Feed_Edited(FeedID As String, VarName As String)

        If My.Settings.FarmFeeds_View_Option_Simple Then
            If VarName <> "Edited By" Then
                Dim SimpleRowNum As Integer = -1

                If FeedIDs.Contains(FeedID) Then SimpleRowNum = FeedIDs.IndexOf(FeedID)

                If SimpleRowNum >= 0 Then
                    ' Insert at the index, then RemoveAt(index + 1), replaces the entry in place.
                    ' With SimpleRowNum 2, the new Fd takes slot 2, the old one shifts to 3 and is
                    ' removed.
                    Dim fdFeed As New Fd(Farm(FeedID))

                    Feeds_Simple_Feeds.Insert(SimpleRowNum, fdFeed)
                    Feeds_Simple_Feeds.RemoveAt(SimpleRowNum + 1)


                End If
            End If

            If VarName = "WorkingPrice" Then
                SetUp_Feeds_Simple_Row(FeedID)

            End If

            ' Runs for every simple-view edit, including "Edited By".
            Recompute_Farm_Composite_Prices()
            Exit Sub

        End If

        ' The expanded list is searched by comparing the fresh object's ID with each cached
        ' object's ID, checked per type, rather than by position in FeedIDs.
        Dim ThisObject As Object = FarmDB_Get_Feed(Farm(FeedID))
        Dim objID As String, RowNum As Integer

        RowNum = -1

        If TypeOf ThisObject Is clsFeed Then
            objID = CType(ThisObject, clsFeed).ID

        ElseIf TypeOf ThisObject Is clsComposite Then
            objID = CType(ThisObject, clsComposite).ID

        End If

        If Feeds_Expanded_Feeds IsNot Nothing Then
            If Feeds_Expanded_Feeds.Count > 0 Then

                For iRowNum As Integer = 0 To Feeds_Expanded_Feeds.Count - 1

                    If TypeOf Feeds_Expanded_Feeds(iRowNum) Is clsFeed Then
                        If CType(Feeds_Expanded_Feeds(iRowNum), clsFeed).ID = objID Then
                            RowNum = iRowNum

                            Exit For

                        End If

                    ElseIf TypeOf Feeds_Expanded_Feeds(iRowNum) Is clsComposite Then
                        If CType(Feeds_Expanded_Feeds(iRowNum), clsComposite).ID = objID Then
                            RowNum = iRowNum

                            Exit For

                        End If
                    End If

                Next iRowNum

            End If
        End If

        ' If no cached object matched, the list is left as it is, but the row setup and composite
        ' update below still run.
        If RowNum >= 0 Then
            Feeds_Expanded_Feeds.Insert(RowNum, ThisObject)
            Feeds_Expanded_Feeds.RemoveAt(RowNum + 1)

        End If

        SetUp_Feeds_Expanded_Row(ThisObject)

        ' Passes the edited feed's ID on so composites built from it are updated too.
        Update_Composites_With_This_Constituent_Feed(FeedID)

    End Sub

    ''' <summary>
    ''' Unlike the two-argument overload, this one always redraws the simple row, even when FeedID
    ''' is not in FeedIDs.
    ''' </summary>
    Public Sub Feed_Edited(FeedID As String)
        If My.Settings.FarmFeeds_View_Option_Simple Then
            Dim SimpleRowNum As Integer = -1

            If FeedIDs.Contains(FeedID) Then SimpleRowNum = FeedIDs.IndexOf(FeedID)

            If SimpleRowNum >= 0 Then
                Dim fdFeed As New Fd(Farm(FeedID))

                Feeds_Simple_Feeds.Insert(SimpleRowNum, fdFeed)
                Feeds_Simple_Feeds.RemoveAt(SimpleRowNum + 1)
            End If

            SetUp_Feeds_Simple_Row(FeedID)

            Recompute_Farm_Composite_Prices()
            Exit Sub

        End If

        Dim ThisObject As Object = FarmDB_Get_Feed(Farm(FeedID))
        Dim objID As String, RowNum As Integer
        RowNum = -1

        If TypeOf ThisObject Is clsFeed Then
            objID = CType(ThisObject, clsFeed).ID

        ElseIf TypeOf ThisObject Is clsComposite Then
            objID = CType(ThisObject, clsComposite).ID

        End If

        If Feeds_Expanded_Feeds IsNot Nothing Then
            If Feeds_Expanded_Feeds.Count > 0 Then

                For iRowNum As Integer = 0 To Feeds_Expanded_Feeds.Count - 1

                    If TypeOf Feeds_Expanded_Feeds(iRowNum) Is clsFeed Then
                        If CType(Feeds_Expanded_Feeds(iRowNum), clsFeed).ID = objID Then
                            RowNum = iRowNum
                            Exit For
                        End If

                    ElseIf TypeOf Feeds_Expanded_Feeds(iRowNum) Is clsComposite Then
                        If CType(Feeds_Expanded_Feeds(iRowNum), clsComposite).ID = objID Then
                            RowNum = iRowNum
                            Exit For
                        End If
                    End If

                Next iRowNum
            End If
        End If

        If RowNum >= 0 Then
            Feeds_Expanded_Feeds.Insert(RowNum, ThisObject)
            Feeds_Expanded_Feeds.RemoveAt(RowNum + 1)

        End If

        SetUp_Feeds_Expanded_Row(ThisObject)

        Update_Composites_With_This_Constituent_Feed(FeedID)

    End Sub

    ''' <summary>
    ''' Rebuilds Composites_To_Reevaluate from scratch, and fills it only in the simple view, so the
    ''' expanded view always leaves it empty. It reads feed IDs from column 4 of the first
    ''' Feeds_Simple_Feeds.Count grid rows, which assumes those rows hold the listed feeds in order.
    ''' With no FeedID, every composite is added as fetched; with a FeedID, only composites whose
    ''' ContainsFeed reports it are added, each passed through New clsComposite.
    ''' </summary>
    Public Sub Get_Composites_To_Reevaluate(Optional FeedID As String = "")

        Composites_To_Reevaluate = New List(Of clsComposite)

        If My.Settings.FarmFeeds_View_Option_Simple Then

            If Feeds_Simple_Feeds.Count > 0 Then

                Dim FdID As String = ""

                With fpFeeds_Simple.Sheets(0)
                    For iRowCt As Integer = 0 To Feeds_Simple_Feeds.Count - 1

                        FdID = CStr(.Cells(iRowCt, 4).Value)

                        If Farm(FdID).IsComposite Then

                            If FeedID = "" Then
                                Composites_To_Reevaluate.Add(FarmDB_Get_Composite(Farm(FdID)))

                            Else
                                Dim objFeed As clsComposite = FarmDB_Get_Composite(Farm(FdID))

                                If objFeed.ContainsFeed(FeedID) Then Composites_To_Reevaluate.Add(New clsComposite(objFeed))

                            End If

                        End If

                    Next iRowCt
                End With

            End If

        End If

    End Sub

    ''' <summary>
    ''' Simple view only. For each composite row, this writes its working price in four units, in
    ''' columns 11 to 14. When the farm record's IWP flag is set, the price comes from the farm
    ''' record and the text is black. Otherwise it comes from the composite object's WorkingPrice
    ''' and the text is gray.
    ''' </summary>
    Public Sub Recompute_Farm_Composite_Prices()
        If My.Settings.FarmFeeds_View_Option_Simple Then

            If Feeds_Simple_Feeds.Count > 0 Then
                Dim FdID As String = "", dm As Single
                With fpFeeds_Simple.Sheets(0)
                    For iRowCt As Integer = 0 To Feeds_Simple_Feeds.Count - 1

                        FdID = CStr(.Cells(iRowCt, 4).Value)


                        If Farm(FdID).IsComposite Then
                            ' The DM value feeds only the per-kg-DM column; it comes from a
                            ' separate fetch, not from objComp.
                            dm = CType(FarmDB_Get_Feed(Farm(FdID)), clsComposite).DM
                            Dim objComp As clsComposite = FarmDB_Get_Composite(Farm(FdID))
                            If Farm(FdID).IWP Then
                                .Cells(iRowCt, 11).Value = DisplayPerTon(Farm(FdID).WorkingPrice)
                                .Cells(iRowCt, 12).Value = DisplayPer100(Farm(FdID).WorkingPrice)
                                .Cells(iRowCt, 13).Value = DisplayPerKg_AF(Farm(FdID).WorkingPrice)
                                .Cells(iRowCt, 14).Value = DisplayPerKg_DM(Farm(FdID).WorkingPrice, dm)
                            Else
                                .Cells(iRowCt, 11).Value = DisplayPerTon(objComp.WorkingPrice)
                                .Cells(iRowCt, 12).Value = DisplayPer100(objComp.WorkingPrice)
                                .Cells(iRowCt, 13).Value = DisplayPerKg_AF(objComp.WorkingPrice)
                                .Cells(iRowCt, 14).Value = DisplayPerKg_DM(objComp.WorkingPrice, dm)

                            End If

                            ' All four price cells are unlocked in both branches; only the text
                            ' color tells the two price sources apart.
                            If Farm(FdID).IWP Then
                                .Cells(iRowCt, 11).Locked = False
                                .Cells(iRowCt, 11).ForeColor = Color.Black
                                .Cells(iRowCt, 12).Locked = False
                                .Cells(iRowCt, 12).ForeColor = Color.Black
                                .Cells(iRowCt, 13).Locked = False
                                .Cells(iRowCt, 13).ForeColor = Color.Black
                                .Cells(iRowCt, 14).Locked = False
                                .Cells(iRowCt, 14).ForeColor = Color.Black

                            Else
                                .Cells(iRowCt, 11).Locked = False
                                .Cells(iRowCt, 11).ForeColor = Color.Gray
                                .Cells(iRowCt, 12).Locked = False
                                .Cells(iRowCt, 12).ForeColor = Color.Gray
                                .Cells(iRowCt, 13).Locked = False
                                .Cells(iRowCt, 13).ForeColor = Color.Gray
                                .Cells(iRowCt, 14).Locked = False
                                .Cells(iRowCt, 14).ForeColor = Color.Gray

                            End If

                        End If

                    Next iRowCt
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the feed from FeedIDs and the active view list at the same index. It then searches
    ''' the grid separately for the row to delete: column 4 text in the simple view, row Tag in the
    ''' expanded view. Finally it restores the feed's transfer checkbox in column 0 of the feedbank
    ''' grid, unchecked and unlocked, matching the feed by the ID in column 6.
    ''' </summary>
    Public Sub Feed_Deleted(FeedID As String)

        Dim RowCt As Integer = -1

        If My.Settings.FarmFeeds_View_Option_Simple Then
            Dim indx As Integer = -1

            ' A linear search equivalent to FeedIDs.IndexOf; indx stays -1 for an unknown ID, so
            ' neither list changes.
            For iNewRow As Integer = 0 To FeedIDs.Count - 1
                If FeedIDs.Item(iNewRow) = FeedID Then
                    indx = iNewRow
                    Exit For
                End If
            Next iNewRow

            If indx >= 0 Then
                Feeds_Simple_Feeds.RemoveAt(indx)
                FeedIDs.RemoveAt(indx)
            End If

            With fpFeeds_Simple.Sheets(0)
                If .Rows.Count > 0 Then

                    For iRowCt As Integer = 0 To .Rows.Count - 1
                        If .Cells(iRowCt, 4).Text = FeedID Then
                            RowCt = iRowCt
                            Exit For
                        End If
                    Next iRowCt

                    If RowCt >= 0 Then
                        ' When no row carries the ID, nothing is removed, but excess-row setup
                        ' still runs.
                        .RemoveRows(RowCt, 1)
                    End If

                    SetUp_Feeds_Simple_Excess_Rows()

                End If
            End With

        Else

            Dim indx As Integer = -1

            For iNewRow As Integer = 0 To FeedIDs.Count - 1
                If FeedIDs.Item(iNewRow) = FeedID Then
                    indx = iNewRow
                    Exit For
                End If
            Next iNewRow

            If indx >= 0 Then
                Feeds_Expanded_Feeds.RemoveAt(indx)
                FeedIDs.RemoveAt(indx)
            End If

            With fpFeeds_Expanded.ActiveSheet

                If .Rows.Count > 0 Then

                    For iRowCt As Integer = 0 To .Rows.Count - 1
                        ' Expanded rows are matched by their Tag, which Feed_Renamed keeps set to
                        ' the current feed ID.
                        If .Rows(iRowCt).Tag = FeedID Then
                            RowCt = iRowCt
                            Exit For
                        End If
                    Next iRowCt

                    If RowCt >= 0 Then
                        .RemoveRows(RowCt, 1)
                    End If

                    SetUp_Feeds_Expanded_Excess_Rows()

                End If

            End With

        End If

        With fpFeedbankFeeds.Sheets(0)
            If .Rows.Count > 0 Then
                For iRowCt As Integer = 0 To .Rows.Count - 1
                    ' Only the first feedbank row with this ID is reset.
                    If .Cells(iRowCt, 6).Value = FeedID Then
                        .Cells(iRowCt, 0).CellType = btnTransferFeed
                        .Cells(iRowCt, 0).Value = False
                        .Cells(iRowCt, 0).Locked = False
                        .Cells(iRowCt, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                        Exit For
                    End If
                Next iRowCt
            End If
        End With

        SetUp_Copy_Delete_Calculate_Buttons(Nothing)

    End Sub

    Public Sub Feedbank_Feed_Deleted()

        ' Rebuilds the whole feedbank grid rather than locating a single row.
        SetUp_Feedbank_Feeds()

    End Sub

    ''' <summary>
    ''' Does nothing unless orgFeedID is in FeedIDs. The same index serves FeedIDs, the view list
    ''' and the grid row, so all three must line up.
    ''' </summary>
    Public Sub Feed_Renamed(orgFeedID As String, newFeedID As String)

        Dim RowCt As Integer = -1

        If FeedIDs.Contains(orgFeedID) Then
            RowCt = FeedIDs.IndexOf(orgFeedID)

            ' Inserting after and then removing the old index replaces the entry in place. For
            ' example, [A, B, C] with RowCt 1 becomes [A, B, X, C] and then [A, X, C].
            FeedIDs.Insert(RowCt + 1, newFeedID)
            FeedIDs.RemoveAt(RowCt)

            If My.Settings.FarmFeeds_View_Option_Simple Then
                ' Always true here, because Contains succeeded above.
                If RowCt >= 0 Then
                    Dim fdFeed As New Fd(Farm(newFeedID))

                    Feeds_Simple_Feeds.Insert(RowCt + 1, fdFeed)
                    Feeds_Simple_Feeds.RemoveAt(RowCt)

                    SetUp_Feeds_Simple_Row(RowCt)

                End If

            Else

                If RowCt >= 0 Then
                    Dim obj As Object = FarmDB_Get_Feed(Farm(newFeedID))

                    Feeds_Expanded_Feeds.Insert(RowCt + 1, obj)
                    Feeds_Expanded_Feeds.RemoveAt(RowCt)

                    If TypeOf obj Is clsFeed Then
                        SetUp_Feeds_Expanded_Row(RowCt, CType(obj, clsFeed))
                    Else
                        SetUp_Feeds_Expanded_Row(RowCt, CType(obj, clsComposite))

                    End If

                    ' The Tag must carry the new ID so Feed_Deleted can still find this row.
                    fpFeeds_Expanded.ActiveSheet.Rows(RowCt).Tag = newFeedID

                End If

            End If

            SetUp_Copy_Delete_Calculate_Buttons(FeedIDs)

            ' Lets pending window messages, such as repaints, run before control returns to the
            ' caller.
            Application.DoEvents()

        End If

    End Sub

    Public Sub Format_Screen()

        ' Skipped during initialization. In the expanded view, only excess-row setup is re-run,
        ' not the grid formatting; the feedbank grid is formatted in either view.
        If Initializing Then Exit Sub

        If My.Settings.FarmFeeds_View_Option_Simple Then
            Format_Feeds_Simple_Grid()
            SetUp_Feeds_Simple_Excess_Rows()
        Else
            SetUp_Feeds_Expanded_Excess_Rows()
        End If

        Format_Feedbank_Feeds()

    End Sub

    Private Sub tbtnReorderFeeds_Click(sender As Object, e As EventArgs) Handles tbtnReorderFeeds.Click

        If My.Settings.FarmFeeds_View_Option_Simple Then
            fpFeeds_Simple.Sheets(0).SetActiveCell(1, 0)
        End If

        ' The reorder dialog is modal. After it closes and is disposed, the active view is rebuilt
        ' whether or not anything was reordered.
        Dim frmReorder As New frmReorderFarmFeeds

        frmReorder.ShowDialog()
        frmReorder.Dispose()

        If My.Settings.FarmFeeds_View_Option_Simple Then
            SetUp_Feeds_Simple_View()
        Else
            SetUp_Feeds_Expanded_View()
        End If

    End Sub

    Private Sub tbtnAA_Conversion_Tool_Click(sender As Object, e As EventArgs) Handles tbtnAA_Conversion_Tool.Click

        ' Cleared before the tool opens; only the AA_Values_Accepted handler below sets it, so
        ' SetUp runs only if values were accepted while the dialog was shown.
        AA_Values_Converted = False

        ' The tool's set-up fetches the AA Conversion feedbank; without it the tool can't open.
        Try
            Convert_AA_Values = New frmAminoAcidConversion_v_6_5("Farm", "", False, True)
            Convert_AA_Values.SetUp()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, RM.GetString("Amino Acid Conversion Tool"))
            Exit Sub
        End Try
        ' Convert_AA_Values is the variable the Handles clause below listens on, so its accepted
        ' event reaches this form during ShowDialog.
        Convert_AA_Values.ShowDialog()
        If AA_Values_Converted Then
            SetUp()


        End If

    End Sub

    Private Sub tbtnFeedPricingAnalysis_Click(sender As Object, e As EventArgs) Handles tbtnFeedPricingAnalysis.Click

        ' The first argument is Nothing cast to List(Of clsFeed), and the last argument is True.
        Show_Feed_Pricing_Form(CType(Nothing, List(Of clsFeed)), Nothing, Nothing, True)

    End Sub

    Private Sub Convert_AA_Values_AA_Values_Accepted(sender As Object, e As EventArgs) Handles Convert_AA_Values.AA_Values_Accepted
        ' Read by tbtnAA_Conversion_Tool_Click after the tool's dialog returns.
        AA_Values_Converted = True
    End Sub

    Private Sub tbtnFeedbankManager_Click(sender As Object, e As EventArgs) Handles tbtnFeedbankManager.Click
        Show_Feedbank_Manager_Screen()

    End Sub

    Private Sub tbtnWaterSources_Click(sender As Object, e As EventArgs) Handles tbtnWaterSources.Click

        Show_Water_Sources_Screen()

    End Sub

    Private Sub tbtnImportFeedAnalyses_Click(sender As Object, e As EventArgs) Handles tbtnImportFeedAnalyses.Click
        Import_Feed_Analyses("")

    End Sub

    Private Sub tbtnFeedComparisonTool_Click(sender As Object, e As EventArgs) Handles tbtnFeedComparisonTool.Click
        Show_Feed_Comparison_Tool()

    End Sub

    Private Sub tbtnFeedNotes_Click(sender As Object, e As EventArgs) Handles tbtnFeedNotes.Click
        Show_Feed_Notes_Screen()

        ' Refreshes the notes display right after the notes screen call returns.
        SetUp_Feed_Notes()

    End Sub

    Private Sub tbtnUnlockAllFeeds_Click(sender As Object, e As EventArgs) Handles tbtnUnlockAllFeeds.Click

        ' This local list shadows the form's FeedIDs field. IDs are collected from the grid, using
        ' column 4 text in the simple view and row Tags in the expanded view, rather than from the
        ' field.
        Dim FeedIDs As New List(Of String)

        If My.Settings.FarmFeeds_View_Option_Simple Then

            With fpFeeds_Simple.Sheets(0)

                For iRowCt As Integer = 0 To .Rows.Count - 1
                    If Trim(.Cells(iRowCt, 4).Text) <> "" Then
                        FeedIDs.Add(Trim(.Cells(iRowCt, 4).Text))
                    End If

                Next iRowCt
            End With

        Else

            With fpFeeds_Expanded.ActiveSheet

                For iRowCt As Integer = 0 To .Rows.Count - 1
                    If Trim(.Rows(iRowCt).Tag <> "") Then
                        FeedIDs.Add(Trim(.Rows(iRowCt).Tag))

                    End If
                Next iRowCt

            End With

        End If

        Show_Unlock_All_Feeds_Dialog(FeedIDs)
    End Sub

    Private Sub tbtnRemoveUnusedFeeds_Click(sender As Object, e As EventArgs) Handles tbtnRemoveUnusedFeeds.Click
        Show_Remove_Unused_Feeds_Screen()

    End Sub

    Private Sub tbtnReconcile_Personal_Feedbank(sender As Object, e As EventArgs)
        Show_Manual_Reconcile_Screen()

    End Sub

    Private Sub tbtnReconcile_Company_Feedbanks(sender As Object, e As EventArgs)

        ' Does nothing unless the Reconcile_Company_Feedbanks setting is on. The
        ' reconcilable-feedbanks file is created before the farm's reconcilable feeds are
        ' gathered. With none found, only a message is shown; otherwise the modal dialog runs and
        ' the whole form is set up again.
        If My.Settings.Reconcile_Company_Feedbanks Then
            Create_Reconcilable_Feedbanks_File()

            Dim Reconcilable_Farm_Feeds As List(Of clsFeedbankFeed) = Get_Reconcilable_Farm_Feeds()

            If Reconcilable_Farm_Feeds.Count > 0 Then
                Dim frmReconcile As New frmReconcileCompanyFeedbanks(Reconcilable_Farm_Feeds)

                frmReconcile.ShowDialog()
                frmReconcile.Dispose()

                SetUp()

            Else
                MsgBox(RM.GetString("There are no reconcilable feeds on this farm."), MsgBoxStyle.Information, RM.GetString("Reconcile Company Feedbanks"))

            End If

        End If

    End Sub

    Private Sub tbtnTagAltIDs_Click(sender As Object, e As EventArgs) Handles tbtnTagAltIDs.Click
        Show_Tag_Alt_IDs_Screen()

    End Sub

    Private Sub frmFarmFeeds_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Marks this form as the current screen on every activation.
        curScreen = "Farm Feeds"

        ' Reset_Feedbanks triggers one reload and reformat; clearing it afterwards stops later
        ' activations from repeating the work.
        If Reset_Feedbanks Then
            Get_Feedbank_Feeds(True)
            Format_Screen()
            Reset_Feedbanks = False

        End If

    End Sub

    Private Sub frmFarmFeeds_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Format_Screen()

    End Sub

    Private Sub frmFarmFeeds_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Location, size and window state are written to settings and saved while the form is
        ' closing.
        My.Settings.FarmFeeds_Screen_Location = Me.Location
        My.Settings.FarmFeeds_Screen_Size = Me.Size
        My.Settings.FarmFeeds_Screen_Window_State = Me.WindowState

        My.Settings.Save()

    End Sub

    Private Sub frmFarmFeeds_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clears Farm_Feeds_Screen once the form has closed, so that reference no longer points at
        ' this closed instance.
        Farm_Feeds_Screen = Nothing

    End Sub

    ''' <summary>
    ''' Intercepts maximizing: the form is set back to Normal at (0, 0) and sized to MaxSize().
    ''' SuspendLayout and ResumeLayout batch the three changes into one layout pass. Setting Normal
    ''' raises Resize again, but the state is no longer Maximized, so the handler does not repeat.
    ''' </summary>
    Private Sub frmFarmFeeds_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Maximized Then
            Me.SuspendLayout()

            Me.WindowState = FormWindowState.Normal
            Me.Location = New Point(0, 0)
            Me.Size = MaxSize()

            Me.ResumeLayout(True)

            Format_Screen()

        End If

    End Sub

End Class

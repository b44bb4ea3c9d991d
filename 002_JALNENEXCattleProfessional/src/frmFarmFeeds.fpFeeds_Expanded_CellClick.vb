' Handles clicks on the expanded feed grid of the farm feeds form. Each click finds the row's feed
' from its name, user, corp and location cells and stores it in selFeedID. A header click then
' toggles that column's sort, and a body click with rtMouseBtn set builds the context menu for the
' feed. A header sort reorders every sheet, passes the new row order to Reorder_Farm_Feeds, and
' rebuilds the shared FeedIDs list to match the grid from top to bottom. Clicks that do not return
' early end by showing the column's units in lblInfo and running ComputeMassCheck for the row.
Imports JALNENEX.Cattle.Library
Imports FarPoint.Win.Spread

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns 3 to 6 hold the feed name, user ID, corp and location, and GetFeedID combines them
    ''' into a feed ID. This lookup happens before the header/body split, so a header click also
    ''' reads these cells at e.Row and looks up Farm(FeedID).
    ''' </summary>
    Private Sub fpFeeds_Expanded_CellClick(sender As Object, e As CellClickEventArgs) Handles fpFeeds_Expanded.CellClick

        Dim row, col As Integer
        row = e.Row : col = e.Column

        Dim sFeedName, sUserID, sCorp, sLoc, FeedID As String
        sFeedName = fpFeeds_Expanded.ActiveSheet.Cells(row, 3).Text
        sUserID = fpFeeds_Expanded.ActiveSheet.Cells(row, 4).Text
        sCorp = fpFeeds_Expanded.ActiveSheet.Cells(row, 5).Text
        sLoc = fpFeeds_Expanded.ActiveSheet.Cells(row, 6).Text

        FeedID = GetFeedID(sFeedName, sUserID, sCorp, sLoc)

        Dim IsComposite As Boolean = Farm(FeedID).IsComposite
        ' The column's Tag holds its display name, which later picks the date comparison in the
        ' sort check and the wording of lblInfo.
        Dim ColName As String = fpFeeds_Expanded.ActiveSheet.Columns(col).Tag

        Dim bIsMyFeed As Boolean
        Dim bHasPWD As Boolean, bFeedPwdPresent As Boolean

        bIsMyFeed = False : bHasPWD = False : bFeedPwdPresent = False


        ' selFeedID is set before any branch, so it changes on header clicks and on blank-row
        ' clicks as well.
        selFeedID = FeedID
        ' The binary-file menu items are shown only when UserID matches one of the two listed
        ' names. ToUpper makes the match ignore case.
        Select Case UserID.ToUpper
            Case "SUPPORTUSER1", "SUPPORTUSER2"
                con_tsmBinaryFileSep.Visible = True
                con_tsmCreateBinaryFile.Visible = True
            Case Else
                con_tsmBinaryFileSep.Visible = False
                con_tsmCreateBinaryFile.Visible = False
        End Select

        If e.ColumnHeader Then

            ' Finds how many rows are populated, judged by a non-blank name in column 3. It is the
            ' index of the first blank row, or Rows.Count when no row is blank. For example, names
            ' in rows 0 to 4 and a blank row 5 give 5, and eight filled rows give 8. With no rows
            ' at all it stays -1.
            Dim iFirstNullIndex As Integer = -1

            Dim bAsc As Boolean = True
            For i As Integer = 0 To fpFeeds_Expanded.ActiveSheet.Rows.Count - 1
                If Trim(fpFeeds_Expanded.ActiveSheet.Cells(i, 3).Text) = "" Then
                    iFirstNullIndex = i
                    Exit For
                Else
                    If i = fpFeeds_Expanded.ActiveSheet.Rows.Count - 1 Then
                        iFirstNullIndex = fpFeeds_Expanded.ActiveSheet.Rows.Count
                    End If
                End If
            Next

            ' For the four identifying text columns, checks whether the populated rows already run
            ' in ascending order, comparing upper-cased text. For example, names "Corn", "barley"
            ' fail the check because "BARLEY" < "CORN".
            If col = 3 Or col = 4 Or col = 5 Or col = 6 Then
                Dim sPrev As String = ""
                For i As Integer = 0 To iFirstNullIndex - 1
                    If fpFeeds_Expanded.ActiveSheet.Cells(i, col).Text.ToUpper < sPrev.ToUpper Then
                        bAsc = False
                        Exit For
                    Else
                        sPrev = fpFeeds_Expanded.ActiveSheet.Cells(i, col).Text
                    End If
                Next i
            ElseIf ColName = "Last Update Date" OrElse ColName = "Price Last Update Date" Then
                ' Date columns start from 1/1/1900, so the first row only fails the check if its
                ' date is earlier than that.
                Dim dtPrev As Date = #1/1/1900#
                For i As Integer = 0 To iFirstNullIndex - 1
                    If CDate(fpFeeds_Expanded.ActiveSheet.Cells(i, col).Value) < dtPrev Then
                        bAsc = False
                        Exit For
                    Else
                        dtPrev = CDate(fpFeeds_Expanded.ActiveSheet.Cells(i, col).Value)
                    End If
                Next i
            Else
                ' Non-numeric cells count as 0 and the starting value is -1, so blanks never break
                ' the order on their own. For example, 2, 5, 3 fails at 3, while 0, 0, 4 passes.
                Dim dPrev As Single = -1
                Dim dVal As Single = -1
                For i As Integer = 0 To iFirstNullIndex - 1
                    If IsNumeric(fpFeeds_Expanded.ActiveSheet.Cells(i, col).Value) Then
                        dVal = CSng(fpFeeds_Expanded.ActiveSheet.Cells(i, col).Value)
                    Else
                        dVal = 0
                    End If
                    If dVal < dPrev Then
                        bAsc = False
                        Exit For
                    Else
                        dPrev = dVal
                    End If
                Next i
            End If

            Dim iSortOrder As Boolean

            ' The new direction is the opposite of what the column shows. A column that is already
            ' ascending (bAsc True) is sorted descending, and anything else is sorted ascending,
            ' so repeated header clicks flip the order.
            If bAsc = False Then
                iSortOrder = True
            Else
                iSortOrder = False
            End If

            Dim sortInfoArray(1) As FarPoint.Win.Spread.SortInfo
            ' The second argument of SortInfo is the ascending flag, so True here means ascending.
            sortInfoArray(0) = New SortInfo(e.Column, iSortOrder, System.Collections.Comparer.Default)

            ' Every sheet is sorted by the same column over the same first iFirstNullIndex rows,
            ' which keeps matching rows aligned across sheets. Blank rows below that range are not
            ' moved.
            For i As Integer = 0 To fpFeeds_Expanded.Sheets.Count - 1
                fpFeeds_Expanded.Sheets(i).SortRows(0, iFirstNullIndex, sortInfoArray)
            Next

            Dim FeedIDList As New List(Of String)
            Dim RowIndexes As New List(Of Integer)

            With fpFeeds_Expanded.ActiveSheet


                If .Rows.Count > 0 Then

                    ' Row Tags hold feed IDs. Collection stops at the first row with an empty Tag,
                    ' so only the leading run of tagged rows is recorded, together with each row's
                    ' index after the sort.
                    For i As Integer = 0 To .Rows.Count - 1
                        If .Rows(i).Tag = "" Then
                            'spread always sorts nulls' to the end even when asc
                            Exit For
                        Else
                            FeedIDList.Add(.Rows(i).Tag)
                            RowIndexes.Add(i)
                        End If
                    Next

                End If

            End With

            ' The index cleanup runs before Reorder_Farm_Feeds saves the new grid order. Only
            ' after both calls is FeedIDs cleared and refilled from the collected lists.
            FarmDB_CleanUp_FarmFeed_Indexes()
            Reorder_Farm_Feeds(FeedIDList, RowIndexes)
            FeedIDs.Clear()

            Dim iSmallest As Integer
            Dim iSmallestIndex As Integer
            'converts to feed ids in correct order
            Do While FeedIDList.Count > 0

                ' Each pass moves the feed with the smallest remaining row index into FeedIDs,
                ' removing it from both lists together so they stay paired. For example, rows
                ' {0,1,2} with IDs {A,B,C} give FeedIDs A, B, C. Because RowIndexes was filled in
                ' increasing order, the result keeps the grid order.
                iSmallest = 1000000
                iSmallestIndex = -1

                For i As Integer = 0 To FeedIDList.Count - 1
                    If RowIndexes(i) < iSmallest Then
                        iSmallestIndex = i
                        iSmallest = RowIndexes(i)
                    End If
                Next

                If iSmallestIndex >= 0 Then
                    FeedIDs.Add(FeedIDList.Item(iSmallestIndex))
                    FeedIDList.RemoveAt(iSmallestIndex)
                    RowIndexes.RemoveAt(iSmallestIndex)
                End If

            Loop


        Else
            ' A click that resolves to the " - - " ID hides the feed-specific items and the menu
            ' itself, and clears rtMouseBtn. DoEvents processes pending messages before the early
            ' return, so the units label and mass check do not run for this click.
            If FeedID = " - - " Then
                con_tsmFeedID.Visible = False
                con_tsmSepFeedID_1.Visible = False
                con_tsmSepFeedID_2.Visible = False
                con_tsmCopyFeed.Visible = False
                con_tsmUnlockFeed.Visible = False
                con_tsmSepUnlockFeed.Visible = False
                con_tsmReorderFarmFeeds.Visible = True
                con_tsmSepReorderFeeds.Visible = False
                con_tsmPwdProtectFeed.Visible = False
                con_tsmSepDeleteMultipleFeeds.Visible = False
                con_tsmCreateAnalysisReport.Visible = False
                FarmFeedsContextMenuStrip.Visible = False
                rtMouseBtn = False
                Application.DoEvents()
                Exit Sub


            End If
            ' The context menu is built only when rtMouseBtn is set. The flag is reset afterward
            ' so the next click does not reopen the menu.
            If rtMouseBtn = True Then

                If FeedID <> " - - " Then

                    FarmFeedsContextMenuStrip.Visible = True
                    ' The "fed in" submenu is rebuilt on every right-click: it is cleared and then
                    ' filled with one item per recipe. Each item's Tag carries the recipe name
                    ' that tsm_Fed_Recipe_Click reads.
                    Dim recipes As List(Of String) = FarmDB_Get_Fed_Recipes_with_FeedID(FeedID)
                    If recipes.Count > 0 Then
                        con_tsmRecipesFedIn.Text = RM.GetString("Recipes Fed In")
                        con_tsmRecipesFedIn.DropDownItems.Clear()
                        For r As Integer = 0 To recipes.Count - 1
                            Dim mnuItem As New ToolStripMenuItem
                            mnuItem.Tag = recipes(r)
                            mnuItem.Text = recipes(r)
                            Me.con_tsmRecipesFedIn.DropDownItems.Add(mnuItem)
                            AddHandler mnuItem.Click, AddressOf tsm_Fed_Recipe_Click
                        Next
                    Else
                        con_tsmRecipesFedIn.Text = RM.GetString("Currently Un-Fed")
                        con_tsmRecipesFedIn.DropDownItems.Clear()
                    End If

                    ' A non-empty PWD marks the feed as protected. Feed_Password_Present then
                    ' decides whether the protection can currently be removed.
                    If Farm(FeedID).PWD <> "" Then
                        bHasPWD = True
                        bFeedPwdPresent = Feed_Password_Present(Farm(FeedID).PWD)
                    Else
                        bHasPWD = False
                    End If

                    ' The feed belongs to the current user when the row's user ID cell equals the
                    ' saved My.Settings.UserID.
                    If sUserID = My.Settings.UserID Then
                        bIsMyFeed = True
                    Else
                        bIsMyFeed = False
                    End If

                    con_tsmFeedID.Text = FeedID
                    con_tsmFeedID.Visible = True
                    con_tsmSepFeedID_1.Visible = True
                    con_tsmSepFeedID_2.Visible = True

                    ' The menu depends on three things: composite or raw, protected or not, and
                    ' owned or not. For an unprotected feed, the owner gets Copy and Password
                    ' Protect, and anyone else gets Unlock instead. Composite feeds get a mix
                    ' analysis report and raw feeds get a feed analysis report.
                    If IsComposite Then

                        If Not bHasPWD Then

                            If bIsMyFeed Then

                                con_tsmCopyFeed.Text = RM.GetString("Copy") & " '" & GetFeedName(FeedID) & "'"
                                con_tsmCopyFeed.Visible = True
                                con_tsmUnlockFeed.Visible = False
                                con_tsmSepUnlockFeed.Visible = True
                                con_tsmReorderFarmFeeds.Text = RM.GetString("Reorder Farm Feeds")
                                con_tsmReorderFarmFeeds.Visible = True
                                con_tsmSepReorderFeeds.Visible = True
                                con_tsmPwdProtectFeed.Text = RM.GetString("Password Protect Feed")
                                con_tsmPwdProtectFeed.Enabled = True
                                con_tsmPwdProtectFeed.Visible = True
                                con_tsmSepPwdProtectFeed.Visible = True

                            Else

                                con_tsmCopyFeed.Visible = False
                                con_tsmUnlockFeed.Text = RM.GetString("Unlock Feed")
                                con_tsmUnlockFeed.Visible = True
                                con_tsmSepUnlockFeed.Visible = True
                                con_tsmReorderFarmFeeds.Text = RM.GetString("Reorder Farm Feeds")
                                con_tsmReorderFarmFeeds.Visible = True
                                con_tsmSepReorderFeeds.Visible = False
                                con_tsmPwdProtectFeed.Visible = False

                            End If

                            con_tsmSepDeleteMultipleFeeds.Visible = False
                            con_tsmCreateAnalysisReport.Text = RM.GetString("Create Mix Analysis Report")
                            con_tsmCreateAnalysisReport.Visible = True

                        Else 'IsComposite and has PWD

                            ' A protected composite feed offers no copy, unlock or report.
                            con_tsmCopyFeed.Visible = False
                            con_tsmUnlockFeed.Visible = False
                            con_tsmSepUnlockFeed.Visible = False
                            con_tsmReorderFarmFeeds.Visible = True

                            ' When Feed_Password_Present is False, the item offers to remove
                            ' protection. When it is True, the item only reports that the password
                            ' is present and is disabled.
                            If Not bFeedPwdPresent Then
                                con_tsmSepReorderFeeds.Visible = True
                                con_tsmPwdProtectFeed.Text = RM.GetString("Remove Password Protection")
                                con_tsmPwdProtectFeed.Visible = True
                                con_tsmPwdProtectFeed.Enabled = True
                            Else
                                con_tsmSepReorderFeeds.Visible = True
                                con_tsmPwdProtectFeed.Text = RM.GetString("Password Protected and Present")
                                con_tsmPwdProtectFeed.Visible = True
                                con_tsmPwdProtectFeed.Enabled = False
                            End If

                            con_tsmSepPwdProtectFeed.Visible = False
                            con_tsmSepDeleteMultipleFeeds.Visible = False
                            con_tsmCreateAnalysisReport.Visible = False

                        End If

                    Else 'Is Raw

                        ' This branch for raw feeds repeats the composite layout. The differences
                        ' are the report wording, and that a non-owner's reorder separator is
                        ' shown here while the composite branch hides it.
                        If Not bHasPWD Then
                            If bIsMyFeed Then

                                con_tsmCopyFeed.Text = RM.GetString("Copy") & " '" & GetFeedName(FeedID) & "'"
                                con_tsmCopyFeed.Visible = True
                                con_tsmUnlockFeed.Visible = False
                                con_tsmSepUnlockFeed.Visible = True
                                con_tsmReorderFarmFeeds.Text = RM.GetString("Reorder Farm Feeds")
                                con_tsmReorderFarmFeeds.Visible = True
                                con_tsmSepReorderFeeds.Visible = True
                                con_tsmPwdProtectFeed.Text = RM.GetString("Password Protect Feed")
                                con_tsmPwdProtectFeed.Enabled = True
                                con_tsmPwdProtectFeed.Visible = True
                                con_tsmSepPwdProtectFeed.Visible = True

                            Else

                                con_tsmCopyFeed.Visible = False
                                con_tsmUnlockFeed.Text = RM.GetString("Unlock Feed")
                                con_tsmUnlockFeed.Visible = True
                                con_tsmSepUnlockFeed.Visible = True
                                con_tsmReorderFarmFeeds.Text = RM.GetString("Reorder Farm Feeds")
                                con_tsmReorderFarmFeeds.Visible = True
                                con_tsmSepReorderFeeds.Visible = True
                                con_tsmPwdProtectFeed.Visible = False
                                con_tsmSepPwdProtectFeed.Visible = False

                            End If

                            con_tsmSepDeleteMultipleFeeds.Visible = False
                            con_tsmCreateAnalysisReport.Text = RM.GetString("Create Feed Analysis Report")
                            con_tsmCreateAnalysisReport.Visible = True

                        Else 'Is raw and has PWD
                            ' As with composite feeds, a protected raw feed offers no copy, unlock
                            ' or report. Only the protection item changes with
                            ' Feed_Password_Present.
                            con_tsmCopyFeed.Visible = False
                            con_tsmUnlockFeed.Visible = False
                            con_tsmSepUnlockFeed.Visible = False
                            con_tsmReorderFarmFeeds.Text = RM.GetString("Reorder Farm Feeds")
                            con_tsmReorderFarmFeeds.Visible = True

                            If Not bFeedPwdPresent Then
                                con_tsmSepReorderFeeds.Visible = True
                                con_tsmPwdProtectFeed.Text = RM.GetString("Remove Password Protection")
                                con_tsmPwdProtectFeed.Visible = True
                                con_tsmPwdProtectFeed.Enabled = True
                            Else
                                con_tsmSepReorderFeeds.Visible = True
                                con_tsmPwdProtectFeed.Text = RM.GetString("Password Protected and Present")
                                con_tsmPwdProtectFeed.Visible = True
                                con_tsmPwdProtectFeed.Enabled = False
                            End If

                            con_tsmSepDeleteMultipleFeeds.Visible = False
                            con_tsmCreateAnalysisReport.Visible = False
                            con_tsmSepPwdProtectFeed.Visible = False

                        End If
                    End If
                Else
                    FarmFeedsContextMenuStrip.Visible = False
                    rtMouseBtn = False
                    Exit Sub
                End If
                ' Reached after the menu has been set up for a real feed. Clearing the flag here
                ' means the next plain click does not reopen the menu.
                rtMouseBtn = False

            End If
        End If

        lblInfo.AutoSize = True
        ' The units label is shown only for columns after index 1 that are not "Feed Name", and it
        ' is cleared otherwise. Trim lets tags with extra spaces still match a Case.
        If col > 1 And ColName <> "Feed Name" Then
            Select Case Trim(ColName)
                Case "CHO-A1 kd (%/hr)"
                    lblInfo.Text = ColName & " " & RM.GetString("(VFA)") & "  as " & GetColumnUnits(ColName)
                Case "CHO-A2 kd (%/hr)"
                    lblInfo.Text = ColName & " " & RM.GetString("(Lactic)") & "  as " & GetColumnUnits(ColName)
                Case "CHO-A3 kd (%/hr)"
                    lblInfo.Text = ColName & " (" & RM.GetString("OOAs") & ")  as " & GetColumnUnits(ColName)
                Case "CHO-A4 kd (%/hr)"
                    lblInfo.Text = ColName & " " & RM.GetString("(Sugar)") & "  as " & GetColumnUnits(ColName)
                Case "CHO-B1 kd (%/hr)"
                    lblInfo.Text = ColName & " " & RM.GetString("(Starch)") & "  as " & GetColumnUnits(ColName)
                Case "CHO-B2 kd (%/hr)"
                    lblInfo.Text = ColName & " " & RM.GetString("(Sol. Fiber)") & "  as " & GetColumnUnits(ColName)
                Case "CHO-B3 kd (%/hr)"
                    lblInfo.Text = ColName & " (" & RM.GetString("Available NDF") & ")  as " & GetColumnUnits(ColName)
                Case "CHO-C kd (%/hr)"
                    lblInfo.Text = ColName & " " & RM.GetString("(Lignin * 2.4)") & "  as " & GetColumnUnits(ColName)
                Case "Prt-A kd (%/hr)"
                    ' The protein-fraction labels do not match their tags. "Prt-A" is shown as
                    ' Prt-A1, B1 as A2, B2 as B1 and B3 as B2, while Prt-C keeps its own name.
                    lblInfo.Text = "Prt-A1 kd (%/hr) (" & RM.GetString("Ammonia") & ")  as " & GetColumnUnits(ColName)
                Case "Prt-B1 kd (%/hr)"
                    lblInfo.Text = "Prt-A2 kd (%/hr) " & RM.GetString("(Rapidly Deg.)") & "  as " & GetColumnUnits(ColName)
                Case "Prt-B2 kd (%/hr)"
                    lblInfo.Text = "Prt-B1 kd (%/hr) " & RM.GetString("(Moderately Deg.)") & "  as " & GetColumnUnits(ColName)
                Case "Prt-B3 kd (%/hr)"
                    lblInfo.Text = "Prt-B2 kd (%/hr) " & RM.GetString("(Slowly Deg.)") & "  as " & GetColumnUnits(ColName)
                Case "Prt-C kd (%/hr)"
                    lblInfo.Text = ColName & " " & RM.GetString("(Unavailable)") & "  as " & GetColumnUnits(ColName)
                ' The in-vitro hours column shows only the word "Hours", with no column name or
                ' GetColumnUnits lookup.
                Case "dNDF_In_Vitro_Hours"
                    lblInfo.Text = RM.GetString("Hours")
                Case Else
                    lblInfo.Text = ColName & " as " & GetColumnUnits(ColName)
            End Select
        Else
            lblInfo.Text = ""
        End If
        lblInfo.Visible = True
        ' Any exception from the mass check is caught and discarded, so the click finishes with
        ' the label already updated.
        Try
            ComputeMassCheck(e.Row, IsComposite)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Handles a click on a recipe in the "fed in" submenu. The item's Tag holds the recipe name,
    ''' and FarmDB_Get_Groups_Fed_Recipe fills the tab sheets and group indexes of the groups fed
    ''' that recipe.
    ''' </summary>
    Public Sub tsm_Fed_Recipe_Click(sender As Object, e As EventArgs)

        Dim Tab_sheets, Group_Indexes As List(Of String)
        FarmDB_Get_Groups_Fed_Recipe(CType(sender, ToolStripMenuItem).Tag, Tab_sheets, Group_Indexes)
        ' Only the first group found is opened. When no group is fed the recipe, nothing happens.
        If Tab_sheets.Count > 0 Then
            Show_Recipes_Screen("", Tab_sheets(0), Group_Indexes(0))
        End If

    End Sub

End Class

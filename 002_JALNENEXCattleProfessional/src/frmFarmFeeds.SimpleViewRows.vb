' Lays out and maintains the rows of the simple feed list grid, fpFeeds_Simple.
' SetUp_Feeds_Simple_Row turns one entry of Feeds_Simple_Feeds into a sheet row, using the same
' index for the list entry and the sheet row. It picks button types, locks, row-header icons and
' price displays from whether the feed is composite, unlockable and password protected, and the
' FeedID overload finds that row by the ID in column 4. SetUp_Feeds_Simple_Excess_Rows pads the
' grid with blank locked rows up to the number that fit, and after a column sort the sort handler
' re-reads the ID order and rebuilds FeedIDs. MouseDown records a right-button flag that CellClick
' reads and then clears when it builds the context menu.
#Region "Imports"
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_ConversionFunctions
Imports FarPoint.Win
Imports FarPoint.Win.Spread
#End Region

Partial Public Class frmFarmFeeds
    Inherits Form

#Region "Feed List Subroutines"

#Region "Simple Feed List"

    ''' <summary>
    ''' Fills sheet row x from Feeds_Simple_Feeds(x), so x must be a valid index into both the list
    ''' and Sheets(0), and the row is rebuilt in full on each call. The first block derives the
    ''' flags IsC, Unlockable, PWDprot, pwdPres and editable, and every later cell setting is chosen
    ''' from those flags.
    ''' </summary>
    Public Sub SetUp_Feeds_Simple_Row(ByVal x As Integer)
        Dim IsC As Boolean = False
        Dim Unlockable As Boolean
        Dim editable As Boolean
        Dim PWDprot As Boolean = False
        ' DM and IWP are filled only for composites, from the clsComposite built below; plain
        ' feeds leave them at 0 and read their DM separately further down.
        Dim DM As Single, IWP As Single
        Dim pwdPres As Boolean = False

        With fpFeeds_Simple.Sheets(0)

            ' Both branches set the same flags. Only the composite branch loads the composite for
            ' its DM and price, and only it can infer protection from its children.
            If Feeds_Simple_Feeds(x).IsComposite = False Then

                IsC = False

                Unlockable = Feeds_Simple_Feeds(x).Unlockable

                PWDprot = False

                ' A non-empty PWD marks the feed protected. pwdPres then records whether
                ' Feed_Password_Present accepts that password, and the two together pick the
                ' unlocked or locked layout below.
                If Feeds_Simple_Feeds(x).PWD <> "" Then
                    PWDprot = True
                    If Feed_Password_Present(Feeds_Simple_Feeds(x).PWD) = True Then
                        pwdPres = True
                    End If
                End If

                ' editable comes out False only when the feed is unlockable and its Source equals
                ' the current user's ID; every other case gives True.
                If Unlockable = True Then
                    If My.Settings.UserID = Feeds_Simple_Feeds(x).Source Then
                        editable = False
                    Else
                        editable = True
                    End If
                Else
                    editable = True             ' It is not unlockable, so it is editable
                End If

            Else ' It is a composite feed

                IsC = True

                Unlockable = Feeds_Simple_Feeds(x).Unlockable

                PWDprot = False

                ' The composite is loaded through FarmDB_Get_Composite so that the dry matter and
                ' working price computed by clsComposite can be shown when the feed does not carry
                ' its own price.
                Dim Comp As New clsComposite(FarmDB_Get_Composite(Feeds_Simple_Feeds(x), Nothing))
                DM = Comp.DM
                IWP = Comp.WorkingPrice

                If Feeds_Simple_Feeds(x).PWD <> "" Then
                    PWDprot = True
                    If Feed_Password_Present(Feeds_Simple_Feeds(x).PWD) = True Then
                        pwdPres = True
                    End If

                Else
                    ' Test to see if it is password protected
                    ' In such a case it may not contain any feeds
                    ' If it does, then test to see if any of the feeds have password protection turned on
                    ' Only then is it password protected
                    If Comp.Feeds.Count > 0 Then
                        ' With no password on the composite itself, each child (a clsFeed or a
                        ' nested clsComposite) is checked in order. The composite counts as
                        ' protected as soon as one child's password is not accepted by
                        ' Feed_Password_Present, and the loop stops there; pwdPres stays False on
                        ' this path, so such a composite is shown as protected without its
                        ' password.
                        For i = 0 To Comp.Feeds.Count - 1
                            If TypeOf Comp.Feeds(i) Is clsFeed Then
                                If Feed_Password_Present(CType(Comp.Feeds(i), clsFeed).Password) = True Then
                                Else
                                    PWDprot = True
                                    Exit For
                                End If
                            Else
                                If Feed_Password_Present(CType(Comp.Feeds(i), clsComposite).Password) = True Then
                                Else
                                    PWDprot = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If

                If Unlockable = True Then
                    If My.Settings.UserID = Feeds_Simple_Feeds(x).Source Then
                        editable = False
                    Else
                        editable = True
                    End If
                Else
                    editable = True             ' It is not unlockable, so it is editable
                End If

            End If

            ' Columns 0 to 3 hold the action buttons: detail, edit or price, delete, and print.
            .Cells(x, 0).CellType = detailBtn
            .Cells(x, 0).Locked = False
            .Cells(x, 0).HorizontalAlignment = CellHorizontalAlignment.Center

            ' Composites always get an unlocked currencyBtn in column 1. A plain feed gets the
            ' locked noEditBtn only when it is protected with no password present, or when it is
            ' not protected, editable and not unlockable; otherwise it gets an unlocked editBtn.
            ' Example: a plain feed with Unlockable False has editable True, so it takes the
            ' second case and shows noEditBtn.
            If PWDprot = True Then      ' True for f Password Protected whether present or not
                If pwdPres = True Then  ' PSWD is Present
                    If IsC = False Then
                        .Cells(x, 1).CellType = editBtn
                    Else
                        .Cells(x, 1).CellType = currencyBtn
                    End If
                    .Cells(x, 1).Locked = False
                    .Cells(x, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                Else                    ' PSWD is NOT Present
                    If IsC = False Then
                        .Cells(x, 1).CellType = noEditBtn
                        .Cells(x, 1).Locked = True
                        .Cells(x, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    Else
                        .Cells(x, 1).CellType = currencyBtn
                        .Cells(x, 1).Locked = False
                        .Cells(x, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    End If
                End If
            Else                        ' False if NOT Password Protected
                If editable = True Then
                    If Unlockable = True Then
                        If IsC = False Then
                            .Cells(x, 1).CellType = editBtn
                        Else
                            .Cells(x, 1).CellType = currencyBtn
                        End If
                        .Cells(x, 1).Locked = False
                        .Cells(x, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    Else
                        If IsC = False Then
                            .Cells(x, 1).CellType = noEditBtn
                            .Cells(x, 1).Locked = True
                            .Cells(x, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                        Else
                            .Cells(x, 1).CellType = currencyBtn
                            .Cells(x, 1).Locked = False
                            .Cells(x, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                        End If
                    End If
                Else
                    If IsC = False Then
                        .Cells(x, 1).CellType = editBtn
                    Else
                        .Cells(x, 1).CellType = currencyBtn
                    End If
                    .Cells(x, 1).Locked = False
                    .Cells(x, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                End If
            End If

            .Cells(x, 2).CellType = delBtn
            .Cells(x, 2).Locked = False
            .Cells(x, 2).HorizontalAlignment = CellHorizontalAlignment.Center
            ' Print is offered unless the feed is protected and its password is not present; in
            ' that case the cell shows a blank, locked button.
            If PWDprot = False Or (PWDprot = True And pwdPres = True) Then
                .Cells(x, 3).CellType = printBtn
                .Cells(x, 3).Locked = False
            Else
                .Cells(x, 3).CellType = btnBlank
                .Cells(x, 3).Locked = True
            End If
            .Cells(x, 3).HorizontalAlignment = CellHorizontalAlignment.Center

            ' Columns 4 to 8 show identity text. Column 4's ID is what the FeedID overload, the
            ' excess-row count, the sort handler and CellClick read back to identify a row.
            .Cells(x, 4).Text = Feeds_Simple_Feeds(x).ID
            .Cells(x, 5).Text = Feeds_Simple_Feeds(x).Name
            .Cells(x, 6).Text = Feeds_Simple_Feeds(x).Source
            .Cells(x, 7).Text = Feeds_Simple_Feeds(x).SourceID
            .Cells(x, 8).Text = Feeds_Simple_Feeds(x).Mill_ID

            ' Depending on level of protection, set	'password present or edit Indicator
            If Unlockable = False Then
                ' Here it is, PadLocked
                .Cells(x, 5).Locked = True
                ' When Unlockable is False, the row always gets the padlock header and a locked
                ' name cell, whatever its password state.
                .Cells(x, 5).ForeColor = Color.Black
                .Cells(x, 6).ForeColor = Color.Black
                .Cells(x, 7).ForeColor = Color.Black
                .Cells(x, 8).ForeColor = Color.Black
                .RowHeader.Rows(x).HorizontalAlignment = CellHorizontalAlignment.Right
                .RowHeader.Rows(x).VerticalAlignment = CellVerticalAlignment.Center
                .RowHeader.Rows(x).CellType = PadlockedCellType
            Else
                ' Unlockable feeds take their header icon from the password state. Unprotected and
                ' editable gives LockedImageCellType, unprotected and not editable clears any
                ' icon, protected without the password gives PwdProtectedCellType and locks the
                ' name, and protected with the password gives PwdProtected_w_PWD_CellType.
                If PWDprot = False Then ' It is NOT PWD Protected
                    If editable = True Then
                        .Cells(x, 5).Locked = False
                        .Cells(x, 5).ForeColor = Color.Black
                        .Cells(x, 6).ForeColor = Color.Black
                        .Cells(x, 7).ForeColor = Color.Black
                        .Cells(x, 8).ForeColor = Color.Black
                        .RowHeader.Rows(x).HorizontalAlignment = CellHorizontalAlignment.Right
                        .RowHeader.Rows(x).VerticalAlignment = CellVerticalAlignment.Center
                        .RowHeader.Rows(x).CellType = LockedImageCellType
                    Else
                        .Cells(x, 5).Locked = False
                        .Cells(x, 5).ForeColor = Color.Black
                        .Cells(x, 6).ForeColor = Color.Black
                        .Cells(x, 7).ForeColor = Color.Black
                        .Cells(x, 8).ForeColor = Color.Black
                        .RowHeader.Rows(x).HorizontalAlignment = CellHorizontalAlignment.Right
                        .RowHeader.Rows(x).VerticalAlignment = CellVerticalAlignment.Center
                        ' The same row index is reused across calls, so this removes an icon left
                        ' on the row by an earlier setup; an already empty header is left
                        ' untouched.
                        If .RowHeader.Rows.Item(x).CellType Is Nothing = False Then
                            .RowHeader.Rows(x).CellType = Nothing
                        End If
                    End If
                Else                    ' It IS PWD Protected
                    If pwdPres = False Then ' PWD Is Not present
                        .Cells(x, 5).Locked = True
                        .Cells(x, 5).ForeColor = Color.Black
                        .Cells(x, 6).ForeColor = Color.Black
                        .Cells(x, 7).ForeColor = Color.Black
                        .Cells(x, 8).ForeColor = Color.Black
                        .RowHeader.Rows(x).HorizontalAlignment = CellHorizontalAlignment.Right
                        .RowHeader.Rows(x).VerticalAlignment = CellVerticalAlignment.Center
                        .RowHeader.Rows(x).CellType = PwdProtectedCellType
                    Else                ' PWD is present
                        .Cells(x, 5).Locked = False
                        .Cells(x, 5).ForeColor = Color.Black
                        .Cells(x, 6).ForeColor = Color.Black
                        .Cells(x, 7).ForeColor = Color.Black
                        .Cells(x, 8).ForeColor = Color.Black
                        .RowHeader.Rows(x).HorizontalAlignment = CellHorizontalAlignment.Right
                        .RowHeader.Rows(x).VerticalAlignment = CellVerticalAlignment.Center
                        .RowHeader.Rows(x).CellType = PwdProtected_w_PWD_CellType
                    End If
                End If
            End If

            ' Source, SourceID and Mill_ID are never editable in this grid.
            .Cells(x, 6).Locked = True
            .Cells(x, 7).Locked = True
            .Cells(x, 8).Locked = True

            ' A fresh NumberCellType per row restricts dry matter entry to 0.01 through 100 with
            ' two decimal places.
            Dim NumType As New Spread.CellType.NumberCellType
            With NumType
                .MaximumValue = 100
                .MinimumValue = 0.01
                .DecimalPlaces = 2
            End With

            Dim DMtemp As Single

            If Feeds_Simple_Feeds(x).IsComposite = False Then
                ' Plain feeds read DM from the full record fetched through Farm and
                ' FarmDB_Get_Feed. Composites use the DM computed by clsComposite above, and their
                ' DM cell is always locked. DMtemp is kept because column 14 needs the same value.
                DMtemp = CType(FarmDB_Get_Feed(Farm(Feeds_Simple_Feeds(x).ID)), clsFeed).DM
                .Cells(x, 9).CellType = NumType
                .Cells(x, 9).Value = DMtemp
                .Cells(x, 9).Locked = editable
            Else
                DMtemp = DM
                .Cells(x, 9).CellType = NumType
                .Cells(x, 9).Value = DMtemp
                .Cells(x, 9).Locked = True
            End If

            ' The "Short Date" format follows the current culture's short date pattern.
            .Cells(x, 10).Text = Format(Feeds_Simple_Feeds(x).LastUpdateDate, "Short Date")
            .Cells(x, 10).Locked = True

            ' Columns 11 to 14 show one working price in four units through the Display
            ' conversions. A composite whose IWP flag is True shows its own WorkingPrice in black;
            ' otherwise it shows the price computed from its ingredients in gray, although the
            ' cell stays unlocked.
            .Cells(x, 11).CellType = Comp_IWP_CellType
            If Feeds_Simple_Feeds(x).IsComposite = False Then
                .Cells(x, 11).Value = DisplayPerTon(Feeds_Simple_Feeds(x).WorkingPrice)
                .Cells(x, 11).Locked = False
            Else
                If Feeds_Simple_Feeds(x).IWP = True Then
                    .Cells(x, 11).Value = DisplayPerTon(Feeds_Simple_Feeds(x).WorkingPrice)
                Else
                    .Cells(x, 11).Value = DisplayPerTon(IWP)
                End If
                If Feeds_Simple_Feeds(x).IWP = True Then
                    .Cells(x, 11).Locked = False
                    .Cells(x, 11).ForeColor = Color.Black
                Else
                    .Cells(x, 11).Locked = False
                    .Cells(x, 11).ForeColor = Color.Gray
                End If
            End If

            ' This check comes after each column's own lock setting, so with UseDMPricing on it
            ' overrides the earlier unlock for columns 11 to 13. Column 14 has no such check.
            If My.Settings.UseDMPricing = True Then
                .Cells(x, 11).Locked = True
            End If

            .Cells(x, 12).CellType = Decimal3Cell
            If Feeds_Simple_Feeds(x).IsComposite = False Then
                .Cells(x, 12).Value = DisplayPer100(Feeds_Simple_Feeds(x).WorkingPrice)
                .Cells(x, 12).Locked = False
            Else
                If Feeds_Simple_Feeds(x).IWP = True Then
                    .Cells(x, 12).Value = DisplayPer100(Feeds_Simple_Feeds(x).WorkingPrice)
                Else
                    .Cells(x, 12).Value = DisplayPer100(IWP)
                End If
                If Feeds_Simple_Feeds(x).IWP = True Then
                    .Cells(x, 12).Locked = False
                    .Cells(x, 12).ForeColor = Color.Black
                Else
                    .Cells(x, 12).Locked = False
                    .Cells(x, 12).ForeColor = Color.Gray
                End If
            End If
            If My.Settings.UseDMPricing = True Then
                .Cells(x, 12).Locked = True
            End If

            .Cells(x, 13).CellType = Decimal3Cell
            If Feeds_Simple_Feeds(x).IsComposite = False Then
                .Cells(x, 13).Value = DisplayPerKg_AF(Feeds_Simple_Feeds(x).WorkingPrice)
                .Cells(x, 13).Locked = False
            Else
                If Feeds_Simple_Feeds(x).IWP = True Then
                    .Cells(x, 13).Value = DisplayPerKg_AF(Feeds_Simple_Feeds(x).WorkingPrice)
                Else
                    .Cells(x, 13).Value = DisplayPerKg_AF(IWP)
                End If
                If Feeds_Simple_Feeds(x).IWP = True Then
                    .Cells(x, 13).Locked = False
                    .Cells(x, 13).ForeColor = Color.Black
                Else
                    .Cells(x, 13).Locked = False
                    .Cells(x, 13).ForeColor = Color.Gray
                End If
            End If
            If My.Settings.UseDMPricing = True Then
                .Cells(x, 13).Locked = True
            End If

            .Cells(x, 14).CellType = Decimal3Cell
            If Feeds_Simple_Feeds(x).IsComposite = False Then
                ' The per-kg dry matter price is derived from the price and DMtemp, so it uses the
                ' same dry matter shown in column 9.
                .Cells(x, 14).Value = DisplayPerKg_DM(Feeds_Simple_Feeds(x).WorkingPrice, DMtemp)
                .Cells(x, 14).Locked = False
            Else
                If Feeds_Simple_Feeds(x).IWP = True Then
                    .Cells(x, 14).Value = DisplayPerKg_DM(Feeds_Simple_Feeds(x).WorkingPrice, DMtemp)
                Else
                    .Cells(x, 14).Value = DisplayPerKg_DM(IWP, DMtemp)
                End If
                If Feeds_Simple_Feeds(x).IWP = True Then
                    .Cells(x, 14).Locked = False
                    .Cells(x, 14).ForeColor = Color.Black
                Else
                    .Cells(x, 14).Locked = False
                    .Cells(x, 14).ForeColor = Color.Gray
                End If
            End If

            ' Only plain feeds have a purchased flag. Composites get a plain, locked text cell
            ' reading N/A instead of Purchased_CellType.
            If IsC = False Then
                .Cells(x, 15).CellType = Purchased_CellType
                .Cells(x, 15).Value = Feeds_Simple_Feeds(x).Purchased
                .Cells(x, 15).Locked = False
            Else
                .Cells(x, 15).CellType = New Spread.CellType.TextCellType
                .Cells(x, 15).Text = "N/A"
                .Cells(x, 15).Locked = True
            End If

        End With ' fpFeeds_Simple.Sheets(0)

    End Sub

    ''' <summary>
    ''' Finds the first sheet row whose column 4 text equals FeedID and rebuilds it through the
    ''' index overload; if no row matches, nothing changes. The index overload reads
    ''' Feeds_Simple_Feeds at the found row, so the sheet rows must still be in the same order as
    ''' that list.
    ''' </summary>
    Public Sub SetUp_Feeds_Simple_Row(ByVal FeedID As String)

        ' Find Index of x where 
        ' Where x = the row index of Feed_Simple_Feeds with the appropriate feed

        Dim x As Integer = -1

        For i As Integer = 0 To fpFeeds_Simple.Sheets(0).Rows.Count - 1
            If fpFeeds_Simple.Sheets(0).Cells(i, 4).Text = FeedID Then
                x = i
                Exit For
            End If
        Next

        If x >= 0 Then
            SetUp_Feeds_Simple_Row(x)
        End If
    End Sub

    ''' <summary>
    ''' Makes row x an empty, locked placeholder with a blank label, raising the row count to x + 1
    ''' when the sheet is too short.
    ''' </summary>
    Public Sub SetUp_Feeds_Simple_Blank_Row(ByVal x As Integer)
        With fpFeeds_Simple.ActiveSheet
            .RowHeader.Rows(x).HorizontalAlignment = CellHorizontalAlignment.Right
            .RowHeader.Rows(x).VerticalAlignment = CellVerticalAlignment.Center
            If .Rows.Count - 1 < x Then
                .Rows.Count = x + 1
            End If
            .Rows(x).Label = " "
            .Rows(x).Locked = True
        End With
    End Sub

    ''' <summary>
    ''' Counts filled rows from the top, stopping at the first row whose column 4 ID is blank, then
    ''' pads the sheet with blank rows up to the number NumRowsToFit reports. Example: with 5 feeds
    ''' and 12 rows fitting, the sheet gets 12 rows, rows 5 to 11 are blanked and the scroll bar is
    ''' forced on. With 15 feeds and 12 fitting, the rows are left alone and the scroll bar shows
    ''' only as needed.
    ''' </summary>
    Public Sub SetUp_Feeds_Simple_Excess_Rows()

        Dim NumRows As Integer
        NumRows = AppearanceFunctions.NumRowsToFit(fpFeeds_Simple)

        If fpFeeds_Simple.ActiveSheet.Rows.Count > 0 Then
            Dim y As Integer = 0
            For i As Integer = 0 To fpFeeds_Simple.ActiveSheet.Rows.Count - 1
                If Trim(fpFeeds_Simple.ActiveSheet.Cells(i, 4).Text) = "" Then
                    Exit For
                Else
                    y = y + 1
                End If
            Next i

            If y < NumRows Then
                ' Setting Rows.Count to NumRows also drops any rows past it, so only the filled
                ' rows and the padding remain.
                fpFeeds_Simple.ActiveSheet.Rows.Count = NumRows
                For i As Integer = y To NumRows - 1
                    SetUp_Feeds_Simple_Blank_Row(i)
                Next
                fpFeeds_Simple.VerticalScrollBarPolicy = Spread.ScrollBarPolicy.Always
            Else
                fpFeeds_Simple.VerticalScrollBarPolicy = Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is filled entirely with placeholder rows.
            fpFeeds_Simple.ActiveSheet.Rows.Count = NumRows
            For i As Integer = 0 To NumRows - 1
                SetUp_Feeds_Simple_Blank_Row(i)
            Next
            fpFeeds_Simple.VerticalScrollBarPolicy = Spread.ScrollBarPolicy.Always
        End If

    End Sub

    ''' <summary>
    ''' Runs after the grid has sorted a column. It reads the IDs from column 4 in their new display
    ''' order, stopping at the first blank placeholder row, then calls
    ''' FarmDB_CleanUp_FarmFeed_Indexes and passes the IDs with their row positions to
    ''' Reorder_Farm_Feeds. Finally it rebuilds FeedIDs in ascending row order.
    ''' </summary>
    Private Sub fpFeeds_Simple_AutoSortedColumn(sender As Object, e As AutoSortedColumnEventArgs) Handles fpFeeds_Simple.AutoSortedColumn
        ' Make List Data
        Dim FeedIDLst As New List(Of String)
        ' indexLst(i) is the sheet row where FeedIDLst(i) was found. The two lists stay paired and
        ' are removed from together below.
        Dim indexLst As New List(Of Integer) ' Index in List for Feed_IDs()
        Dim sv As SheetView = fpFeeds_Simple.ActiveSheet

        If sv.Rows.Count > 0 Then
            For i As Integer = 0 To sv.Rows.Count - 1
                If Trim(sv.Cells(i, 4).Text) = "" Then
                    Exit For
                Else
                    ' Output FeedID and index i to List for processing
                    FeedIDLst.Add(sv.Cells(i, 4).Text)
                    indexLst.Add(i)
                End If
            Next i
        End If

        sv = Nothing

        ' Process List
        FarmDB_CleanUp_FarmFeed_Indexes()
        Reorder_Farm_Feeds(FeedIDLst, indexLst)

        ' Build Feed_IDs
        Dim minValue As Integer = 1000000
        Dim minIndex As Integer = -1
        Dim minID As String
        ' Clear Feed_IDs()
        FeedIDs.Clear()
        ' Each pass moves the entry with the smallest remaining row index into FeedIDs, until both
        ' lists are empty. Example: rows 0, 1 and 2 holding IDs B, A and C give FeedIDs B, A, C,
        ' which is the displayed order after the sort.
        While FeedIDLst.Count > 0
            ' Reset minValue each time through
            minValue = 1000000
            minIndex = -1
            ' Find Index of lowest value in indexLst()
            For i As Integer = 0 To FeedIDLst.Count - 1
                If indexLst(i) < minValue Then
                    minIndex = i
                    minValue = indexLst(i)
                End If
            Next
            If minIndex >= 0 Then
                minID = FeedIDLst(minIndex)
                FeedIDs.Add(minID)
                FeedIDLst.RemoveAt(minIndex)
                indexLst.RemoveAt(minIndex)
            End If
        End While

        ' Ends any cell edit that was active when the sort happened.
        fpFeeds_Simple.StopCellEditing()
    End Sub

    ''' <summary>
    ''' CellClick reads rtMouseBtn and depends on this MouseDown having already recorded the button
    ''' for the same click. CellClick resets the flag after building the context menu.
    ''' </summary>
    Private Sub fpFeeds_Simple_MouseDown(sender As Object, e As MouseEventArgs) Handles fpFeeds_Simple.MouseDown
        ' Set flag of Right Mouse Button Down
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub

    ''' <summary>
    ''' Stores the clicked row, column and feed ID in the form-level fields selRow, selCol and
    ''' selFeedID. A click on a blank row does nothing more. On a right click over a feed, it shapes
    ''' the context menu from whether the feed is composite, password protected, has its password
    ''' present, and is owned by the current user.
    ''' </summary>
    Private Sub fpFeeds_Simple_CellClick(sender As Object, e As CellClickEventArgs) Handles fpFeeds_Simple.CellClick
        selRow = e.Row
        selCol = e.Column

        ' The feed ID comes from column 4's Value. A blank placeholder row yields Nothing or an
        ' empty string, and the rest of the handler is skipped.
        selFeedID = CStr(fpFeeds_Simple.ActiveSheet.Cells(selRow, 4).Value)
        If Not (selFeedID Is Nothing Or selFeedID = "") Then

            Dim selFeedName As String = GetFeedName(selFeedID)
            Dim selSource As String = GetSource(selFeedID)
            Dim selSourceID As String = GetSourceID(selFeedID)
            Dim selMillID As String = GetMill_ID(selFeedID)

            ' Get IsComposite
            Dim IsC As Boolean = False
            ' Get Feed Password flags
            Dim pwdPr As Boolean = False ' Password Protected
            ' OK2DC becomes True only when the feed has a password and Feed_Password_Present
            ' accepts it.
            Dim OK2DC As Boolean = False ' OK to Dis-Continue

            ' Inside this block selFeedID is already known to be non-empty.
            If selFeedID <> "" Then
                IsC = Farm(selFeedID).IsComposite

                pwdPr = False

                If Farm(selFeedID).PWD <> "" Then
                    pwdPr = True

                    ' Test to see if the password is present
                    If Feed_Password_Present(Farm(selFeedID).PWD) = False Then
                        OK2DC = False
                    Else
                        OK2DC = True
                    End If
                Else
                    pwdPr = False
                End If

                ' The binary-file menu items are shown only when the current user ID, compared in
                ' upper case, is one of the two listed IDs.
                Dim Source As String = UserID
                Select Case Source.ToUpper
                    Case "DEVUSER1", "DEVUSER2"
                        con_tsmBinaryFileSep.Visible = True
                        con_tsmCreateBinaryFile.Visible = True
                    Case Else
                        con_tsmBinaryFileSep.Visible = False
                        con_tsmCreateBinaryFile.Visible = False
                End Select
            End If

            ' Here editable means the clicked feed's Source equals the current user's ID. This is
            ' not the same rule SetUp_Feeds_Simple_Row uses for its own editable flag.
            Dim editable As Boolean = False
            If selSource = My.Settings.UserID Then
                editable = True
            Else
                editable = False
            End If

            If rtMouseBtn = True Then
                If selFeedID = "" Then
                    FarmFeedsContextMenuStrip.Visible = False
                Else
                    FarmFeedsContextMenuStrip.Visible = True

                    ' Each recipe that uses this feed becomes a dropdown item, with the recipe
                    ' name as its text and Tag, wired to tsm_Fed_Recipe_Click. Clearing the list
                    ' first stops items from earlier right clicks from piling up.
                    Dim fedRec As List(Of String) = FarmDB_Get_Fed_Recipes_with_FeedID(selFeedID)
                    If fedRec.Count > 0 Then
                        con_tsmRecipesFedIn.Text = RM.GetString("Recipes Fed In")
                        ' Add Recipe name as a dropdown item
                        con_tsmRecipesFedIn.DropDownItems.Clear()
                        For i As Integer = 0 To fedRec.Count - 1
                            Dim tsmFedRecipe As New ToolStripMenuItem
                            tsmFedRecipe.Tag = fedRec(i)
                            tsmFedRecipe.Text = fedRec(i)
                            con_tsmRecipesFedIn.DropDownItems.Add(tsmFedRecipe)
                            AddHandler tsmFedRecipe.Click, AddressOf tsm_Fed_Recipe_Click
                        Next
                    Else
                        con_tsmRecipesFedIn.Text = RM.GetString("Currently Un-Fed")
                        con_tsmRecipesFedIn.DropDownItems.Clear()
                    End If

                    ' Composite and plain feeds get the same menu layout, with two differences:
                    ' composites hide the delete-multiple separator in every case, and they name
                    ' the report a mix analysis rather than a feed analysis.
                    If IsC = True Then
                        con_tsmFeedID.Text = Farm(selFeedID).ID
                        con_tsmFeedID.Visible = True
                        con_tsmSepFeedID_2.Visible = True
                        ' Unprotected feeds owned by the user offer copying and password
                        ' protection. Unprotected feeds owned by someone else offer unlocking
                        ' instead, and both kinds show the analysis report.
                        If pwdPr = False Then
                            If editable = True Then
                                con_tsmCopyFeed.Text = RM.GetString("Copy") & " '" & GetFeedName(selFeedID) & "'"
                                con_tsmCopyFeed.Visible = True

                                con_tsmUnlockFeed.Visible = False
                                con_tsmSepUnlockFeed.Visible = True
                                con_tsmSepReorderFeeds.Visible = True

                                con_tsmPwdProtectFeed.Text = RM.GetString("Password Protect Feed")
                                con_tsmPwdProtectFeed.Enabled = True
                                con_tsmPwdProtectFeed.Visible = True
                            Else
                                con_tsmCopyFeed.Visible = False

                                con_tsmUnlockFeed.Visible = True
                                con_tsmSepUnlockFeed.Visible = True
                                con_tsmSepReorderFeeds.Visible = False

                                con_tsmPwdProtectFeed.Visible = False
                            End If

                            con_tsmSepDeleteMultipleFeeds.Visible = False
                            con_tsmSepPwdProtectFeed.Visible = True
                            con_tsmCreateAnalysisReport.Text = RM.GetString("Create Mix Analysis Report")
                            con_tsmCreateAnalysisReport.Visible = True
                        Else
                            ' Protected feeds hide copy, unlock and the report. The password item
                            ' reads Remove Password Protection and is enabled when the password is
                            ' not present; it reads Password Protected and Present and is disabled
                            ' when it is.
                            con_tsmCopyFeed.Visible = False
                            con_tsmUnlockFeed.Visible = False
                            con_tsmSepUnlockFeed.Visible = False
                            If OK2DC = False Then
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
                            con_tsmSepPwdProtectFeed.Visible = False
                            con_tsmCreateAnalysisReport.Visible = False
                        End If
                    Else
                        con_tsmFeedID.Text = Farm(selFeedID).ID
                        con_tsmFeedID.Visible = True
                        con_tsmSepFeedID_2.Visible = True
                        If pwdPr = False Then
                            If editable = True Then
                                con_tsmCopyFeed.Text = RM.GetString("Copy") & " '" & GetFeedName(selFeedID) & "'"
                                con_tsmCopyFeed.Visible = True

                                con_tsmUnlockFeed.Visible = False
                                con_tsmSepUnlockFeed.Visible = True
                                con_tsmSepReorderFeeds.Visible = True

                                con_tsmPwdProtectFeed.Text = RM.GetString("Password Protect Feed")
                                con_tsmPwdProtectFeed.Enabled = True
                                con_tsmPwdProtectFeed.Visible = True
                            Else
                                con_tsmCopyFeed.Visible = False

                                con_tsmUnlockFeed.Visible = True
                                con_tsmSepUnlockFeed.Visible = True
                                con_tsmSepReorderFeeds.Visible = False

                                con_tsmPwdProtectFeed.Visible = False
                            End If

                            con_tsmSepPwdProtectFeed.Visible = True
                            con_tsmCreateAnalysisReport.Text = RM.GetString("Create Feed Analysis Report")
                            con_tsmCreateAnalysisReport.Visible = True
                        Else
                            con_tsmCopyFeed.Visible = False
                            con_tsmUnlockFeed.Visible = False
                            con_tsmSepUnlockFeed.Visible = False
                            If OK2DC = False Then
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
                            con_tsmSepPwdProtectFeed.Visible = False
                            con_tsmCreateAnalysisReport.Visible = False
                        End If
                    End If
                End If
                ' Clearing the flag means the next click starts from False until its own MouseDown
                ' sets it again.
                rtMouseBtn = False ' Reset Flag
            End If
        End If

    End Sub

#End Region

#End Region


End Class

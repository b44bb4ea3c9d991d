' Lists the feeds held in one or all feedbank databases, filtered by search text and feed type,
' and lets the user transfer them to the farm one at a time or all together. Get_Feedbank_Feeds
' queries each feedbank file over OLE DB into parallel lists and writes one sheet row per feed. It
' then calls Format_Feedbank_Feeds to size the columns, which in turn calls
' Set_Up_Feedbank_Feeds_Excess_Rows to pad the sheet with locked blank rows. The handlers share
' several fields: rtMouseBtn is set on mouse-down and read by CellClick, selRow is set by
' CellClick and used by ButtonClicked, and FeedIDs is rebuilt after each transfer to decide each
' row's button type.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmImportFeedAnalyses
    Inherits System.Windows.Forms.Form

#Region "Variables"

#Region "Available Feeds List Variables"

#End Region

#End Region

#Region "Localisation"

    ''' <summary>
    ''' CellClick reads this flag, so a right-button click never opens the feed view.
    ''' </summary>
    Private Sub fpFeedbankFeeds_MouseDown(sender As Object, e As MouseEventArgs) Handles fpFeedbankFeeds.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub

#End Region

#Region "Get Available Feedbank Feeds"

    ''' <summary>
    ''' Reads the feeds from the feedbanks chosen in cboSearchIn and fills sheet 0 of
    ''' fpFeedbankFeeds. It finishes by calling Format_Feedbank_Feeds. The search controls and the
    ''' sheet stay disabled until loading ends or fails.
    ''' </summary>
    Public Sub Get_Feedbank_Feeds()
        ' Disable the Matching Feeds window and all its controls
        txtSearchFor.Enabled = False
        cboFeedType_FeedbankFeeds.Enabled = False
        fpFeedbankFeeds.Enabled = False

        ' Access the Farm File database
        Me.Cursor = Cursors.WaitCursor

        ' Any exception in this block re-enables the controls, restores the cursor and shows the
        ' exception message.
        Try
            ' Clear the feeds from the list
            Dim AllFeeds As New List(Of String)
            ' These lists run in parallel, so index i in every list describes the same feed.
            ' AllScreenFeedNames_New holds the name of the feedbank the feed came from, not a feed
            ' name.
            Dim AllFeedNames_New As New List(Of String)
            Dim AllFeedSources_New As New List(Of String)
            Dim AllFeedSourceIDs_New As New List(Of String)
            Dim AllFeedMillIDs_New As New List(Of String)
            Dim AllFeedbanks_New As New List(Of String)
            Dim AllFeedTypes_New As New List(Of String)
            Dim AllScreenFeedNames_New As New List(Of String)
            Dim AllFeedIDs_New As New List(Of String)
            Dim NotOpeningFeedbanks As New List(Of String)

            txtSearchFor.Enabled = False
            cboFeedType_FeedbankFeeds.Enabled = False

        ' GET FEEDS AVAILABLE FOR TRANSFER FROM EACH OF THE ACTIVE FEEDBANKS
            Dim NumFeedsInFeedbank As Integer = -1
            Dim FeedbanksToRead As New List(Of String)
            Dim Feedbank_DB_Path, Feedbank_DB_ConnStr As String

            ' Index 0 of cboSearchIn means every active feedbank, and any other index reads only
            ' the selected feedbank. With no selection the list stays empty, which yields the
            ' empty-sheet layout.
            If cboSearchIn.SelectedIndex >= 0 Then
                If cboSearchIn.SelectedIndex = 0 Then
                    FeedbanksToRead = New List(Of String)(ActiveFeedbanks)
                Else
                    FeedbanksToRead = New List(Of String)
                    FeedbanksToRead.Add(cboSearchIn.SelectedItem)
                End If
            Else
                FeedbanksToRead = New List(Of String)
            End If

            If FeedbanksToRead.Count > 0 Then
                For i As Integer = 0 To FeedbanksToRead.Count - 1
                    Dim FeedbankName As String = FeedbanksToRead(i)

                    ' Each feedbank is the file <name>.jalnenex_feedbank in Feedbanks_Folder_Path.
                    Feedbank_DB_Path = Feedbanks_Folder_Path & "\" & FeedbankName & ".jalnenex_feedbank"
                    ' The connection string joins the provider, the feedbank file path and the
                    ' feedbank password.
                    Feedbank_DB_ConnStr = DB_Provider & "Data Source=" & Feedbank_DB_Path & ";" & "Jet OLEDB:Database Password=" & Feedbanks_PWD
                    Dim Cnnx As OleDbConnection = Nothing
                    ' If the constructor throws, Cnnx stays Nothing. The Open call below then
                    ' throws as well, and its Catch skips this feedbank.
                    Try
                        Cnnx = New OleDbConnection(Feedbank_DB_ConnStr)
                    Catch ex As Exception
                        MsgBox("Error setting up OleDbConnection with '" & FeedbankName & "'")
                    End Try

                    ' Open the OleDbConnection
                    Try
                        Cnnx.Open()
                    Catch ex As Exception
                        ' A feedbank that cannot be opened is skipped without a message, and the
                        ' remaining feedbanks are still read.
                        Continue For
                    End Try

                    Dim SqlStr As String
                    Dim SqlParams As New List(Of String)
                    ' GET THE FEEDS IN THIS FEEDBANK
                    If Trim(txtSearchFor.Text) = "" Then
                        ' One of eight queries is chosen, from whether search text is present and
                        ' from the feed type after CultureNeutralVal. "ALL" applies no type
                        ' filter. "Non-Composite" and "Non-Mix" exclude FeedType 'Composite', and
                        ' "Mix" selects 'Composite'. Any other type is bound as a parameter.
                        If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                            SqlStr = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds ORDER BY SourceID"
                        ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" Or CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                            SqlStr = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds WHERE FeedType <> 'Composite' ORDER BY SourceID"
                        ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                            SqlStr = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds WHERE FeedType = 'Composite' ORDER BY SourceID"
                        Else
                            SqlStr = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds WHERE FeedType = ? " &
                                     "ORDER BY SourceID"
                            SqlParams.Add(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)))
                        End If
                    Else
                        If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                            SqlStr = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " &
                                     "WHERE ((FeedName LIKE ?) OR (SourceID LIKE ?)) ORDER BY SourceID"
                            ' The same pattern is bound to both placeholders, so a feed matches
                            ' when its name or its SourceID contains the text. For example, "hay"
                            ' becomes "%hay%". Only the emptiness test trims the text; the pattern
                            ' keeps any surrounding spaces.
                            SqlParams.Add("%" & txtSearchFor.Text & "%")
                            SqlParams.Add("%" & txtSearchFor.Text & "%")
                        ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" Or CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                            SqlStr = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " &
                                     "WHERE FeedType <> 'Composite' " &
                                     " AND ((FeedName LIKE ?) OR (SourceID LIKE ?)) ORDER BY SourceID"
                            SqlParams.Add("%" & txtSearchFor.Text & "%")
                            SqlParams.Add("%" & txtSearchFor.Text & "%")
                        ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                            SqlStr = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " &
                                        "WHERE FeedType = 'Composite' " &
                                        " AND ((FeedName LIKE ?) OR (SourceID LIKE ?)) ORDER BY SourceID"
                            SqlParams.Add("%" & txtSearchFor.Text & "%")
                            SqlParams.Add("%" & txtSearchFor.Text & "%")
                        Else
                            SqlStr = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " &
                                        "WHERE FeedType = ? " &
                                        " AND ((FeedName LIKE ?) " &
                                        "OR (SourceID LIKE ?)) ORDER BY SourceID"
                            ' Parameters must be added in the same order as the ? marks in the
                            ' query: the feed type first, then the two LIKE patterns.
                            SqlParams.Add(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)))
                            SqlParams.Add("%" & txtSearchFor.Text & "%")
                            SqlParams.Add("%" & txtSearchFor.Text & "%")
                        End If
                    End If

                    ' Create an OleDbCommand to perform the Query
                    Dim fdcmd As New OleDbCommand(SqlStr, Cnnx)
                    ' OLE DB binds parameters by position and ignores their names, which is why
                    ' every parameter is named "?".
                    For Each SqlParam As String In SqlParams
                        fdcmd.Parameters.AddWithValue("?", SqlParam)
                    Next

                    ' Create an OleDbDataReader to receive the data
                    Dim Rdr As OleDbDataReader

                    ' Execute the SQL Query to get feed records and return results into OleDbDataReader
                    Try
                        ' If the query fails, the feedbank name is recorded, the command and
                        ' connection are released, and the loop moves on to the next feedbank.
                        Rdr = fdcmd.ExecuteReader
                    Catch ex As Exception
                        NotOpeningFeedbanks.Add(FeedbankName)
                        fdcmd.Dispose()
                        Cnnx.Close()
                        Continue For
                    End Try

                    While Rdr.Read = True
                        Dim New_FeedName As String = Rdr.Item("FeedName").ToString()
                        Dim New_FeedSource As String = Rdr.Item("Source").ToString()
                        Dim New_FeedSourceID As String = Rdr.Item("SourceID").ToString()
                        Dim New_FeedMillID As String = Rdr.Item("Mill_ID").ToString()
                        Dim New_FeedType As String = Rdr.Item("FeedType").ToString()
                        ' GetFeedID builds the identifier from name, source, SourceID and Mill_ID.
                        ' ButtonClicked and btnTransferAll_Click build it the same way to match
                        ' rows against the farm's FeedIDs.
                        Dim FeedID As String = GetFeedID(New_FeedName, New_FeedSource, New_FeedSourceID, New_FeedMillID)

                        AllFeedNames_New.Add(New_FeedName)
                        AllFeedSources_New.Add(New_FeedSource)
                        AllFeedSourceIDs_New.Add(New_FeedSourceID)
                        AllFeedMillIDs_New.Add(New_FeedMillID)
                        ' This value becomes column 2, the feedbank name. The transfer and view
                        ' handlers read it back as the feedbank to transfer from or view in.
                        AllScreenFeedNames_New.Add(FeedbankName)
                        AllFeedTypes_New.Add(New_FeedType)
                        AllFeedIDs_New.Add(FeedID)
                    End While

                    ' Close the Reader
                    Rdr.Close()

                    ' Clean up
                    fdcmd.Dispose()

                    Rdr = Nothing
                    fdcmd = Nothing
                    ' Each feedbank's connection is closed before the next one is opened, so only
                    ' one is open at a time.
                    Cnnx.Close()
                Next
            End If

            ' SET UP FEEDS ABLE TO BE TRANSFERRED TO FARM

            ' Initialise the Available Feeds List View
            tlpImportFeeds.RowStyles(3).Height = 15
            ' The progress bar's maximum is the total feed count from all feedbanks. Layout row 3,
            ' which holds the bar, gets height 15 while rows are written and is collapsed to 0 at
            ' the end.
            prgAvailableFeeds.Maximum = AllFeedIDs_New.Count
            prgAvailableFeeds.Value = 0
            prgAvailableFeeds.Visible = True
            ' Clears the rows from the previous search before the new results are written.
            fpFeedbankFeeds.Sheets(0).Rows.Count = 0

            ' Add the Available Feeds to the List View
            If AllFeedNames_New.Count > 0 Then
                fpFeedbankFeeds.Sheets(0).Rows.Count = AllFeedNames_New.Count
                For NF As Integer = 0 To AllFeedNames_New.Count - 1
                    Dim fpFeedsSV As FarPoint.Win.Spread.SheetView = fpFeedbankFeeds.Sheets(0)
                    If fpFeedsSV.Rows.Count <= NumFeedsInFeedbank + 1 Then
                        fpFeedsSV.Rows.Add(NumFeedsInFeedbank, 1)
                    End If
                    NumFeedsInFeedbank += 1

                    ' Feeds not already on the farm get the btnTransferFeed button, and feeds
                    ' already present get btnTransferExistingFeed. Both are unlocked so the button
                    ' can be clicked.
                    If Farm.Feed_On_Farm(AllFeedNames_New(NF), AllFeedSources_New(NF), AllFeedSourceIDs_New(NF), AllFeedMillIDs_New(NF)) = False Then
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 0).CellType = btnTransferFeed
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 0).Value = False
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 0).Locked = False
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    Else
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 0).CellType = btnTransferExistingFeed
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 0).Value = False
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 0).Locked = False
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    End If
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 1).Value = AllFeedNames_New(NF)
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 1).Locked = True
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 1).TextIndent = 5
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 2).Value = AllScreenFeedNames_New(NF)
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 2).Locked = True
                    ' Stored type 'Composite' is shown as the localised "Mix". Other types are
                    ' localised using their stored text as the resource key.
                    If AllFeedTypes_New(NF) = "Composite" Then
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 3).Value = RM.GetString("Mix")
                    Else
                        fpFeedsSV.Cells(NumFeedsInFeedbank, 3).Value = RM.GetString(AllFeedTypes_New(NF))
                    End If
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 3).Locked = True
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 4).Value = AllFeedSources_New(NF)
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 4).Locked = True
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 5).Value = AllFeedSourceIDs_New(NF)
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 5).Locked = True
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 6).Value = AllFeedMillIDs_New(NF)
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 6).Locked = True
                    ' Column 7 keeps the feed ID. An empty row tag marks a data row, as distinct
                    ' from the "Last Row" marker.
                    fpFeedsSV.Cells(NumFeedsInFeedbank, 7).Value = AllFeedIDs_New(NF)
                    fpFeedsSV.Rows(NumFeedsInFeedbank).Tag = ""
                    fpFeedsSV = Nothing

                    ' Update the progress bar
                    If Not prgAvailableFeeds.Value >= prgAvailableFeeds.Maximum Then
                        prgAvailableFeeds.Value += 1
                        prgAvailableFeeds.Refresh()
                    End If
                Next
                ' Set_Up_Feedbank_Feeds_Excess_Rows scans for this tag to find where the feed rows
                ' end. Layout row 4 is given height 50 while feeds are listed and 0 when there are
                ' none.
                fpFeedbankFeeds.Sheets(0).Rows(NumFeedsInFeedbank).Tag = "Last Row"
                tlpImportFeeds.RowStyles(4).Height = 50
            Else
                ' With no feeds, a single locked row tagged "Last Row" is kept so the padding
                ' routine still has its marker.
                With fpFeedbankFeeds.Sheets(0)
                    .Rows.Count = 0
                    .Rows.Count = 1
                    .Rows(0).Tag = "Last Row"
                    For c As Integer = 0 To .Columns.Count - 1
                        .Columns(c).Locked = True
                    Next
                End With
                tlpImportFeeds.RowStyles(4).Height = 0
            End If

            fpFeedbankFeeds.FocusRenderer = noFocus
            ' Formatting runs after the rows are filled, so the preferred column widths reflect
            ' the new content. This call also pads the sheet with blank rows.
            Format_Feedbank_Feeds()

            prgAvailableFeeds.Value = 0
            tlpImportFeeds.RowStyles(3).Height = 0
            prgAvailableFeeds.Visible = False
            txtSearchFor.Focus()
            txtSearchFor.Enabled = True
            cboFeedType_FeedbankFeeds.Enabled = True
            fpFeedbankFeeds.Enabled = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            txtSearchFor.Enabled = True
            cboFeedType_FeedbankFeeds.Enabled = True
            fpFeedbankFeeds.Enabled = True
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides columns 2, 3, 5 and 6 according to My.Settings and widens column 0 to 1.25
    ''' times its preferred width. Visible columns 2, 3, 5 and 6 get 1.05 times their preferred
    ''' width. Column 1 takes what is left of the control width minus 25. For example, with width
    ''' 800, column 0 at 50 and the others totalling 300, column 1 becomes 425. A control narrower
    ''' than 10 pixels is left untouched.
    ''' </summary>
    Public Sub Format_Feedbank_Feeds()
        If fpFeedbankFeeds.Width < 10 Then Exit Sub

        Dim AvailFeedsWidth As Integer = fpFeedbankFeeds.Width

        With fpFeedbankFeeds.Sheets(0)

            ' Display or Hide other Feedbank fields
            If My.Settings.Feeds_FBs_Show_Feedbank = True Then
                .Columns(2).Visible = True
            Else
                .Columns(2).Visible = False
            End If
            If My.Settings.Feeds_FBs_Show_FeedType = True Then
                .Columns(3).Visible = True
            Else
                .Columns(3).Visible = False
            End If
            If My.Settings.Feeds_FBs_Show_SourceID = True Then
                .Columns(5).Visible = True
            Else
                .Columns(5).Visible = False
            End If
            If My.Settings.Feeds_FBs_Show_Mill_ID = True Then
                .Columns(6).Visible = True
            Else
                .Columns(6).Visible = False
            End If

            ' Set the selection policy to single selection
            .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single

            ' Cell ranges are applied only when the sheet has rows and columns, because Rows.Count
            ' - 1 would otherwise be -1.
            If .Rows.Count > 0 And .Columns.Count > 0 Then
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(0, 1, .Rows.Count - 1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                .Cells(0, 2, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            End If

            ' Set the width of the TRF Feed Button column (0)
            .Columns(0).Width = CSng(1.25 * .Columns(0).GetPreferredWidth)
            AvailFeedsWidth = AvailFeedsWidth - .Columns(0).Width

            ' Set column widths
            ' Widen each visible column by 5% of its preferred width
            For c As Integer = 1 To 6
                If c = 1 Then
                    ' 1: Feed Name
                Else
                    ' Column 4 holds the feed source. It is given zero width but stays in the
                    ' sheet, because the click and transfer handlers read it back.
                    If c = 4 Then
                        ' 4: FeedbankID (Hidden Field)
                        .Columns(c).Width = 0
                    Else
                        If .Columns(c).Visible = True Then
                            .Columns(c).Width = CSng(1.05 * .Columns(c).GetPreferredWidth)
                            AvailFeedsWidth = AvailFeedsWidth - .Columns(c).Width
                        End If
                    End If
                End If
            Next

            ' Set the width of column 1
            Try
                ' If this assignment throws, column 1 falls back to a width of 100.
                .Columns(1).Width = AvailFeedsWidth - 25
            Catch ex As Exception
                .Columns(1).Width = 100
            End Try
        End With

        ' Padding runs after the widths are set, so the sheet is filled down to the visible area.
        Set_Up_Feedbank_Feeds_Excess_Rows()
    End Sub

    ''' <summary>
    ''' Fills the visible area of the sheet with locked blank rows below the feeds, using the row
    ''' count from AppearanceFunctions.NumRowsToFit. The vertical scroll bar is forced on when rows
    ''' were padded and set to AsNeeded when the feeds already fill the view.
    ''' </summary>
    Public Sub Set_Up_Feedbank_Feeds_Excess_Rows()
        Dim NumRowsToFit As Integer = AppearanceFunctions.NumRowsToFit(fpFeedbankFeeds)
        Dim intLastFeedRow, r, a As Integer
        Dim strLastRowTag As String

        If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then
            ' Find the last row with feed data
            intLastFeedRow = 0
            ' The loop stops at the row tagged "Last Row" without counting it, so intLastFeedRow
            ' ends as that row's index. With 3 feeds the tag is on row 2 and intLastFeedRow is 2.
            ' With a fit of 10 rows, rows 2 to 9 are then locked.
            For r = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                strLastRowTag = Trim(fpFeedbankFeeds.ActiveSheet.Rows(r).Tag)
                If strLastRowTag = "Last Row" Then
                    Exit For
                Else
                    intLastFeedRow += 1
                End If
            Next

            If intLastFeedRow < NumRowsToFit Then
                fpFeedbankFeeds.ActiveSheet.Rows.Count = NumRowsToFit
                For a = intLastFeedRow To NumRowsToFit - 1
                    fpFeedbankFeeds.ActiveSheet.Rows(a).Locked = True
                Next
                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet gets NumRowsToFit locked blank rows, so the grid still fills its
            ' area.
            fpFeedbankFeeds.ActiveSheet.Rows.Count = NumRowsToFit
            For a = 0 To NumRowsToFit - 1
                fpFeedbankFeeds.ActiveSheet.Rows(a).Locked = True
            Next
            fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If
    End Sub

#End Region

#Region "Feedbank Feeds Available"

    ''' <summary>
    ''' selRow holds the row of the last cell click. ButtonClicked uses it to centre that row again
    ''' after a transfer.
    ''' </summary>
    Private selRow, selCol As Integer

    ''' <summary>
    ''' Transfers the clicked row's feed from its feedbank (column 2) to "Farm", using the identity
    ''' values in columns 1, 4, 5 and 6. If the feed's ID is in FeedIDs, the row's button becomes
    ''' btnTransferExistingFeed. lstFarmFeeds and FeedIDs are then rebuilt from the farm.
    ''' </summary>
    Private Sub fpFeedbankFeeds_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpFeedbankFeeds.ButtonClicked
        ' Get details of the clicked feed
        Dim FeedName As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 1).Value
        Dim FeedSource As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 4).Value
        Dim FeedSourceID As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 5).Value
        Dim FeedMillID As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 6).Value

        ' Transfer the feed
        Action__Transfer_Feed(fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 2).Value, "Farm", FeedName, FeedSource, FeedSourceID, FeedMillID, Action_Caller.Import_Feed_Analyses, False, True)

        ' Change the button into the 'Feed down to Farm' button if required
        Dim FeedID As String = GetFeedID(FeedName, FeedSource, FeedSourceID, FeedMillID)
        ' Rows are matched by comparing the ID from GetFeedID with each entry in FeedIDs, so both
        ' sides must be built from the same four values.
        If FeedIDs.Count > 0 Then
            For i As Integer = 0 To FeedIDs.Count - 1
                If FeedIDs(i) = FeedID Then
                    fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).CellType = btnTransferExistingFeed
                    Exit For
                End If
            Next
        End If

        ' Set the relevant row visible in the available feeds spreadsheet
        fpFeedbankFeeds.ShowRow(0, selRow, FarPoint.Win.Spread.VerticalPosition.Center)

        ' GET FARM FEEDS AND ADD TO FARM FEEDS LIST
        lstFarmFeeds.Items.Clear()
        ' Composite farm feeds are left out of both lstFarmFeeds and FeedIDs. Items are added in
        ' pairs, so list item i and FeedIDs(i) refer to the same feed.
        FeedIDs = New List(Of String)
        If Farm.FeedIDs IsNot Nothing Then
            If Farm.FeedIDs.Count > 0 Then
                For i As Integer = 0 To Farm.FeedIDs.Count - 1
                    If Not Farm(Farm.FeedIDs(i)).IsComposite Then
                        lstFarmFeeds.Items.Add(GetSimplestFeedID(Farm.FeedIDs(i)))
                        FeedIDs.Add(Farm.FeedIDs(i))
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the clicked cell. A left click on any column other than the button column 0 opens
    ''' the feed view for that row, passing the feedbank name from column 2.
    ''' </summary>
    Private Sub fpFeedbankFeeds_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeedbankFeeds.CellClick
        ' Get details of the selected feed
        Dim FeedName As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 1).Value
        Dim FeedSource As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 4).Value
        Dim FeedSourceID As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 5).Value
        Dim FeedMillID As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 6).Value
        Dim Feedbank_Farm As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 2).Value
        selRow = e.Row
        selCol = e.Column

        If rtMouseBtn = False Then
            If selCol <> 0 Then
                ' View the feed
                ViewFeedInfo(FeedName, FeedSource, FeedSourceID, FeedMillID, Feedbank_Farm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Transfers every listed feed to the farm, whatever the state of its button. Feeds are grouped
    ''' by source feedbank so that each feedbank is transferred in one call. FeedIDs and
    ''' lstFarmFeeds are then rebuilt, and the buttons of the transferred rows are updated.
    ''' </summary>
    Private Sub btnTransferAll_Click(sender As Object, e As EventArgs) Handles btnTransferAll.Click
        ' Transfer Feeds from chosen active feedbank to Farm
        Dim Farm_FeedNames As New List(Of String)
        Dim Farm_FeedSources As New List(Of String)
        Dim Farm_FeedSourceIDs As New List(Of String)
        Dim Farm_FeedMillIDs As New List(Of String)
        Dim Farm_FeedbankNames As New List(Of String)
        Dim FeedID As String

        ' GET AVAILABLE FEED ITEMS SELECTED FOR TRANSFER
        Dim fpFeedsSV As FarPoint.Win.Spread.SheetView = fpFeedbankFeeds.Sheets(0)
        With fpFeedsSV
            If .Rows.Count > 0 Then
                For row As Integer = 0 To .Rows.Count - 1
                    ' Padding rows have no feed name, so collection stops at the first blank name.
                    ' Each list index therefore equals the sheet row it came from.
                    If Trim(fpFeedbankFeeds.ActiveSheet.Cells(row, 1).Value) = "" Then Exit For

                    Farm_FeedNames.Add(fpFeedbankFeeds.ActiveSheet.Cells(row, 1).Value)
                    Farm_FeedSources.Add(fpFeedbankFeeds.ActiveSheet.Cells(row, 4).Value)
                    Farm_FeedSourceIDs.Add(fpFeedbankFeeds.ActiveSheet.Cells(row, 5).Value)
                    Farm_FeedMillIDs.Add(fpFeedbankFeeds.ActiveSheet.Cells(row, 6).Value)
                    Farm_FeedbankNames.Add(fpFeedbankFeeds.ActiveSheet.Cells(row, 2).Value)
                Next

                ' CONFIRM IF MORE THAN 20 FEEDS WILL BE TRANSFERRED
                If Farm_FeedNames.Count > 0 AndAlso (Farm_FeedNames.Count <= 20 OrElse
                    MsgBox(RM.GetString("You are about to transfer") & " " &
                                Farm_FeedNames.Count & " " & RM.GetString("feeds to your farm.") & vbCrLf &
                                RM.GetString("Do you wish to continue?"), vbOKCancel + vbQuestion + vbDefaultButton2,
                                RM.GetString("Confirm Feeds Transfer")) <> vbCancel) Then

                    ' TRANSFER FEEDS SELECTED ONE BY ONE
                    Dim Unique_FBs As New List(Of String)
                    ' Unique_FBs keeps feedbank names in first-seen order. Rows from feedbanks A,
                    ' B and A give two calls: A with 2 feeds, then B with 1.
                    For j As Integer = 0 To Farm_FeedbankNames.Count - 1
                        If Not Unique_FBs.Contains(Farm_FeedbankNames(j)) Then Unique_FBs.Add(Farm_FeedbankNames(j))
                    Next

                    For k As Integer = 0 To Unique_FBs.Count - 1
                        Dim CurrFB As String = Unique_FBs(k)
                        Dim CurrFB_FeedNames As New List(Of String)
                        Dim CurrFB_FeedSources As New List(Of String)
                        Dim CurrFB_FeedSourceIDs As New List(Of String)
                        Dim CurrFB_FeedMillIDs As New List(Of String)

                        ' Builds parallel sub-lists holding only the current feedbank's feeds,
                        ' keeping the row order.
                        For f As Integer = 0 To Farm_FeedNames.Count - 1
                            If Farm_FeedbankNames(f) = CurrFB Then
                                CurrFB_FeedNames.Add(Farm_FeedNames(f))
                                CurrFB_FeedSources.Add(Farm_FeedSources(f))
                                CurrFB_FeedSourceIDs.Add(Farm_FeedSourceIDs(f))
                                CurrFB_FeedMillIDs.Add(Farm_FeedMillIDs(f))
                            End If
                        Next
                        Action__Transfer_Feeds(CurrFB, "Farm", CurrFB_FeedNames, CurrFB_FeedSources, CurrFB_FeedSourceIDs, CurrFB_FeedMillIDs,
                                           Action_Caller.Multiple_Feeds_Transfer, True)
                    Next

                    ' GET FARM FEEDS AND ADD TO FARM FEEDS LIST
                    lstFarmFeeds.Items.Clear()
                    ' Rebuilt the same way as in ButtonClicked, with composite feeds excluded, so
                    ' the button check below uses the farm's contents after the transfers.
                    FeedIDs = New List(Of String)
                    If Farm.FeedIDs IsNot Nothing Then
                        If Farm.FeedIDs.Count > 0 Then
                            For i As Integer = 0 To Farm.FeedIDs.Count - 1
                                If Farm(Farm.FeedIDs(i)).IsComposite = False Then
                                    lstFarmFeeds.Items.Add(GetSimplestFeedID(Farm.FeedIDs(i)))
                                    FeedIDs.Add(Farm.FeedIDs(i))
                                End If
                            Next
                        End If
                    End If

                    ' CHANGE BUTTONS OF TRANSFERRED FEEDS
                    For row As Integer = 0 To Farm_FeedNames.Count - 1
                        FeedID = GetFeedID(Farm_FeedNames(row), Farm_FeedSources(row), Farm_FeedSourceIDs(row), Farm_FeedMillIDs(row))
                        If FeedIDs.Count > 0 Then
                            For i As Integer = 0 To FeedIDs.Count - 1
                                If FeedIDs(i) = FeedID Then
                                    fpFeedbankFeeds.ActiveSheet.Cells(row, 0).CellType = btnTransferExistingFeed
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        End With
    End Sub

#End Region

End Class

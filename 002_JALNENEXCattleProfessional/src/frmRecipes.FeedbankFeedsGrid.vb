Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ' Optimizer Cattle

    ' Feedbank Feeds-related


    Public Sub Setup_AutoSearch_Feeds()

        ' Purpose: To create a list of all feed ids in active feedbanks, sorted alphabetically

        Dim strQuery As String
        Dim comQuery As OleDb.OleDbCommand
        Dim readQueryResults As OleDb.OleDbDataReader

        Dim sbank As String
        Dim pathToFeedbank As String
        Dim connectionString As String

        ' Reset the module-level lists...
        Dim ActiveBanks As New List(Of String)
        ' AutoSearch_FeedIDs and AutoSearch_Locations are parallel lists: entry i of one belongs
        ' with entry i of the other, so they must always be added to together.
        AutoSearch_FeedIDs = New List(Of String)
        AutoSearch_Locations = New List(Of String)

        ' Get a list of all feedbanks
        If My.Settings.AddRationFeed_Include_Feedbanks Then
            ' This copies the active feedbank list. When the setting is off, only farm feeds are
            ' searched.
            ActiveBanks = New List(Of String)(mod_Main.ActiveFeedbanks)
        Else
            ActiveBanks = New List(Of String)
        End If

        ' 1.  Get All feeds in farm
        If Farm.Feeds.Count > 0 Then
            For i As Integer = 0 To Farm.Feeds.Count - 1
                AutoSearch_FeedIDs.Add(Farm.Feeds(i).ID)
                AutoSearch_Locations.Add("FARM")
            Next
        End If

        ' 2. Go through each feedbank and add each feed in it, if it is not already in the list...
        If ActiveBanks.Count > 0 Then
            For ibank As Integer = 0 To ActiveBanks.Count - 1

                sbank = ActiveBanks(ibank)

                ' Set up path to feedbank
                pathToFeedbank = Feedbanks_Folder_Path & "\" & sbank & ".jalnenex_feedbank"
                connectionString = DB_Provider & "Data Source=" & pathToFeedbank & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

                Dim dbFeedbank As OleDb.OleDbConnection = Nothing
                Try
                    dbFeedbank = New OleDb.OleDbConnection(connectionString)
                Catch ex As Exception
                    MsgBox("Error setting up OleDbConnection with '" & sbank & "'")
                End Try

                Try
                    dbFeedbank.Open()
                Catch ex As Exception
                    MsgBox("Error opening connection")
                End Try

                ' Create Query to get all feeds
                strQuery = "SELECT FeedName, Source, SourceID, Mill_ID" &
                  " FROM Feeds ORDER BY SourceID"
                comQuery = New OleDb.OleDbCommand(strQuery, dbFeedbank)
                Try
                    readQueryResults = comQuery.ExecuteReader
                Catch ex As Exception
                    ' A feedbank whose query fails is skipped, and the remaining banks are still
                    ' read.
                    comQuery.Dispose()
                    If dbFeedbank IsNot Nothing Then dbFeedbank.Close()
                    Continue For
                End Try

                Dim fnm, fsrc, fsID, fmID, fid As String

                Try
                While readQueryResults.Read

                    fnm = readQueryResults("FeedName")
                    fsrc = readQueryResults("Source")
                    fsID = readQueryResults("SourceID")
                    fmID = readQueryResults("Mill_ID")
                    ' Feedbank IDs are built from the same four fields as farm feed IDs, so the
                    ' Contains check below can match them.
                    fid = mod_Main.GetFeedID(fnm, fsrc, fsID, fmID)

                    ' If Feed is in farm, ignore as it was already added above
                    If AutoSearch_FeedIDs.Contains(fid) Then
                        ' do nothing
                    Else
                        AutoSearch_FeedIDs.Add(fid)
                        AutoSearch_Locations.Add(sbank)
                    End If
                End While

                Finally
                readQueryResults.Close()
                comQuery.Dispose()

                readQueryResults = Nothing
                comQuery = Nothing

                dbFeedbank.Close()
                End Try

            Next

        End If

    End Sub

    Public Sub Set_Farm_Feed_Status_In_Feedbank_Feeds(FeedID As String, Transferrable As Boolean)

        ' For the case where a constituent/singleton feed status changes from Farm to Feedbank OR vice versa
        ' Alter Col 0 in fpFeedbankFeeds; if you change FROM farm, fill it button, else make it blank.

        Dim sh As FarPoint.Win.Spread.SheetView = fpFeedbankFeeds.ActiveSheet

        If sh.Rows.Count > 0 Then

            For irow As Integer = 0 To sh.Rows.Count - 1

                ' Column 8 holds the feed ID and column 2 the location. Only the first row with
                ' this ID in the Farm location changes; rows for the same feed in a feedbank are
                ' left alone.
                If sh.Cells(irow, 8).Value = FeedID AndAlso sh.Cells(irow, 2).Value = RM.GetString("Farm") Then

                    If Transferrable Then ' If the feed is transferrable, put a button in the cell to allow the user to... transfer it
                        sh.Cells(irow, 0).CellType = btnSelectFeed
                        sh.Cells(irow, 0).Locked = False
                    Else ' If the feed is not transferrable, remove the button in the cell
                        sh.Cells(irow, 0).CellType = blankBtn
                        sh.Cells(irow, 0).Locked = True
                    End If

                    Exit For ' Stop looking - we've found the FeedID of interest

                End If

            Next

        End If

        sh = Nothing

    End Sub

#Region "Feedbank_Feeds_FPS-related"

    Public Sub Format_Feedbank_Feeds()

        ' Formatting is skipped while the table is under 10 pixels wide, because the column widths
        ' below are shared out from the panel width.
        If fpFeedbankFeeds.Width < 10 Then

            Exit Sub

        Else

            ' Format selected cells in Sheet: fpFeedbankFeeds
            Dim _width As Integer = tlpImportFeeds.Width
            With fpFeedbankFeeds.Sheets(0)

                .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single

                ' Alignments
                If .Rows.Count > 0 And .Columns.Count > 0 Then
                    .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    .Cells(0, 0, .Rows.Count - 1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Cells(0, 1, .Rows.Count - 1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                    .Cells(0, 2, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                End If

                ' Widths
                .Columns(0).Width = 1.25 * .Columns(0).GetPreferredWidth

                ' Adjust Total Width
                _width = _width - .Columns(0).Width

                For icol As Integer = 1 To 7
                    Select Case icol
                        Case 2
                            ' The location column is shown only for search choices 1 and 2, and
                            ' the feed type column only for feed type choices 0 and 1. Hidden
                            ' columns take no width.
                            If cboSearchIn.SelectedIndex = 1 Or cboSearchIn.SelectedIndex = 2 Then
                                .Columns(icol).Width = 1.05 * .Columns(icol).GetPreferredWidth
                                _width = _width - .Columns(icol).Width
                            Else

                                .Columns(icol).Width = 0
                            End If
                        Case 3
                            If Me.cboFeedType_FeedbankFeeds.SelectedIndex <= 1 Then
                                .Columns(icol).Width = 1.05 * .Columns(icol).GetPreferredWidth
                                _width = _width - .Columns(icol).Width
                            Else

                                .Columns(icol).Width = 0
                            End If
                        ' Column 4 is always hidden. Its value is still read as the feed source
                        ' when a row is clicked.
                        Case 4 ' Un
                            .Columns(icol).Width = 0
                        Case 7 ' Info
                            .Columns(icol).Width = 1.1 * .Columns(icol).GetPreferredWidth
                            _width = _width - .Columns(icol).Width
                        Case 1 ' Skip FeedName
                        Case Else
                            .Columns(icol).Width = 1.05 * .Columns(icol).GetPreferredWidth
                            _width = _width - .Columns(icol).Width
                    End Select
                Next

                Try
                    ' The feed name column gets the width that is left, but never less than 1.25
                    ' times its preferred width. For example, with a 600 panel, 40 for column 0
                    ' and 300 for the other columns, it gets 260 if that is at least 1.25 times
                    ' the preferred width. The table can then scroll sideways.
                    .Columns(1).Width = Math.Max(_width, 1.25 * .Columns(1).GetPreferredWidth)

                Catch ex As Exception
                    .Columns(1).Width = 100
                End Try
                ' This narrowing adds to the 5 or 25 taken off in
                ' Set_Up_Feedbank_Feeds_Excess_Rows.
                .Columns(1).Width -= 5

            End With

            Set_Up_Feedbank_Feeds_Excess_Rows()

        End If

    End Sub

    Public Sub Set_Up_Feedbank_Feeds_Excess_Rows()

        ' RowsInTable is how many rows fit in the visible height. It is used to pad short lists
        ' with blank rows.
        Dim RowsInTable As Integer = NumRowsToFit(Me.fpFeedbankFeeds)

        If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then

            ' Count NOT LOCKED rows - the rows that already have FEEDS in the table
            Dim rowCount As Integer = 0
            For irow As Integer = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                ' Feed rows are counted up to the row tagged "Last Row". With no such tag, every
                ' row counts as a feed row.
                If Trim(fpFeedbankFeeds.ActiveSheet.Rows(irow).Tag) = "Last Row" Then
                    Exit For
                Else
                    rowCount = rowCount + 1
                End If
            Next

            ' Padding to the visible height fills the table with locked blank rows, so no row
            ' below the feeds can be edited.
            If rowCount < RowsInTable Then

                ' This shows the whole table in the pnlOutputs_ImportFeeds.
                fpFeedbankFeeds.ActiveSheet.Rows.Count = RowsInTable

                ' Locks the new skipped rows
                For irow As Integer = rowCount To RowsInTable - 1
                    fpFeedbankFeeds.ActiveSheet.Rows(irow).Locked = True
                Next

                ' Turn OFF the vertical scrollbar (no longer necessary)
                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never

                ' Narrow the FeedName column
                fpFeedbankFeeds.ActiveSheet.Columns(1).Width -= 5

            Else

                ' If the feeds fill the table, allow the scrollbar
                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

                ' Narrow the FeedName column to make room for the scrollbar
                fpFeedbankFeeds.ActiveSheet.Columns(1).Width -= 25

            End If

        Else
            ' Show a full table of empty, locked rows
            fpFeedbankFeeds.ActiveSheet.Rows.Count = RowsInTable
            For irow As Integer = 0 To RowsInTable - 1
                fpFeedbankFeeds.ActiveSheet.Rows(irow).Locked = True
            Next

            fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never

        End If

    End Sub

    Private Sub btnImportFeeds_Click(sender As Object, e As EventArgs) Handles btnImportFeeds.Click

        ' Sub-routine for Feedbank Feeds: The purpose is to turn on/off the display on the pnlOutputs_ImportFeeds

        SetUp_Feedbanks_List(True)

        ' The sheet is identified by its localized name, passed through GetFPSafeString in the
        ' same way as the sheet names are.
        If fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("AA Supp. Tool")) Then

            ' On the AA Supp. Tool sheet, the whole first split panel is collapsed, not just
            ' column 0 of tlpOutputs. Hiding the feeds rebuilds both the feed list and the
            ' outputs.
            If Not ShowImportFeeds Then
                ShowImportFeeds = True

                ' Compress up the panel1
                splRation.Panel1Collapsed = True
                tlpOutputs.ColumnStyles(2).Width = 50
                btnImportFeeds.Text = RM.GetString("HIDE")

                SetUp_Feedbank_Feeds()

            Else
                ShowImportFeeds = False
                splRation.Panel1Collapsed = False
                tlpOutputs.ColumnStyles(2).Width = 0
                btnImportFeeds.Text = RM.GetString("IMPORT")

                SetUp_Feedbank_Feeds()
                SetUp_Output(False)

            End If

        Else

            If Not ShowImportFeeds Then
                ShowImportFeeds = True

                ' Compress up the panel1
                tlpOutputs.ColumnStyles(0).Width = 0
                tlpOutputs.ColumnStyles(2).Width = 50
                btnImportFeeds.Text = RM.GetString("HIDE")

                Format_Feedbank_Feeds()

            Else
                ShowImportFeeds = False
                tlpOutputs.ColumnStyles(0).Width = 50
                tlpOutputs.ColumnStyles(2).Width = 0
                btnImportFeeds.Text = RM.GetString("IMPORT")

                SetUp_Output(False)

            End If

        End If
    End Sub

    Private Sub cboSearchIn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSearchIn.SelectedIndexChanged
        ' Setting SettingUp_FeedbankFeeds stops these handlers from reloading the list while the
        ' combo boxes and search text are set up by code.
        If Not SettingUp_FeedbankFeeds Then
            Get_Feedbank_Feeds()
        End If
    End Sub

    Private Sub cboFeedType_FeedbankFeeds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFeedType_FeedbankFeeds.SelectedIndexChanged
        If Not SettingUp_FeedbankFeeds Then
            Get_Feedbank_Feeds()
        End If
    End Sub

    Private Sub txtSearchFor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchFor.KeyDown
        ' This method is called if the user has pressed a key/combination; it checks if the user pressed Enter to carry out the search.
        If Not SettingUp_FeedbankFeeds Then
            If e.KeyCode = Keys.Enter Then
                Get_Feedbank_Feeds()
            Else
                ' do nothing
            End If
        Else
            ' do nothing
        End If
    End Sub

    ''' <summary>
    ''' This runs before the CellClick for the same press, which then reads rtMouseBtn.
    ''' </summary>
    Private Sub fpFeedbankFeeds_MouseDown(sender As Object, e As MouseEventArgs) Handles fpFeedbankFeeds.MouseDown
        ' Records whether the right mouse button was pressed on the feedbank feeds table.

        If e.Button = MouseButtons.Right Then

            rtMouseBtn = True

        Else
            rtMouseBtn = False

        End If

    End Sub

    Private Sub fpFeedbankFeeds_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeedbankFeeds.CellClick

        Dim SheetIndex As Integer = fpFeedbankFeeds.ActiveSheetIndex
        Dim sn As String = fpFeedbankFeeds.Sheets(SheetIndex).SheetName

        ' Columns hold: 1 feed name, 2 location, 4 source, 5 source ID, 6 mill ID, 8 feed ID.
        Dim fname As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 1).Value
        Dim fsrc As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 4).Value
        Dim fsid As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 5).Value
        Dim fmid As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 6).Value

        Dim fsba As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 2).Value
        Dim Fid As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 8).Value

        selRow = e.Row
        selCol = e.Column

        ' The MouseDown handler records which button made this click. Right clicks do nothing
        ' here.
        If Not rtMouseBtn Then

            If selCol <> 0 Then ' view feed info.

                ViewFeedInfo(fname, fsrc, fsid, fmid, fsba)

            Else

                ' if not an empty row:
                If Not Trim(fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).Text) = "" Then
                    ' Action:  Transfer Feed

                    ' Step 1: Get FeedID and TransferFeed to Farm
                    Dim nFeedID As String
                    If fsba <> RM.GetString("Farm") Then

                        ' Action__Transfer_Feed returns Nothing or "CANCEL" when the transfer does
                        ' not happen. In that case neither the recipe nor the table is changed.
                        nFeedID = Action__Transfer_Feed(fsba, "Farm", fname, fsrc, fsid, fmid, Action_Caller.Recipe_Screen, False, True)

                        If IsNothing(nFeedID) OrElse nFeedID.ToUpper = "CANCEL" Then
                            Exit Sub
                        End If

                        ' Step 2: Remove the feed from the fpFeedbankImportFeeds screen
                        If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then
                            For irow As Integer = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                                If fpFeedbankFeeds.ActiveSheet.Cells(irow, 8).Value = nFeedID Then
                                    fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).CellType = blankBtn
                                    fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).Locked = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' Scroll to see location of row selected to transfer
                        fpFeedbankFeeds.ShowRow(0, selRow, FarPoint.Win.Spread.VerticalPosition.Center)

                    Else ' if the feed is already in farm

                        ' A farm row already holds its farm feed ID in column 8, so no transfer is
                        ' needed.
                        nFeedID = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 8).Value

                    End If
                    ' Step 3: Add the feed to the ration of the animal.
                    If fpOutputs.ActiveSheet.SheetName <> GetFPSafeString(RM.GetString("AA Supp. Tool")) Then ' Provided feed isn't already in ration, add it and set daily maximum to 0
                        If Not workingC.Ration.ContainsFeedID(nFeedID) Then

                            Dim f As Object
                            Dim NoConstituents As Boolean = False
                            Dim DefaultDMAmount As Single = 0

                            ' Get Feed
                            If Farm(nFeedID).IsComposite = False Then
                                f = FarmDB_Get_Singleton_Feed(Farm(nFeedID), Nothing)
                            Else
                                f = FarmDB_Get_Composite(Farm(nFeedID), Nothing)
                            End If

                            ' Get default ration amount
                            Try
                                DefaultDMAmount = Get_Default_Ration_DM_Amount(workingC.AnimalType, nFeedID)
                            Catch ex As Exception
                                DefaultDMAmount = 0
                            End Try

                            ' A mix with no constituent feeds is never added. A calf liquid feed
                            ' only triggers a warning and is still added.
                            If TypeOf (f) Is clsComposite Then
                                If CType(f, clsComposite).Feeds.Count = 0 Then
                                    NoConstituents = True
                                End If
                            Else
                                If CType(f, clsFeed).FeedType = "Calf Liquid Feed" Then
                                    Show_Calf_Liquid_Feeds_Warning()
                                End If
                            End If
                            If Not NoConstituents Then
                                ' The feed is added to both the working and the optimizer cattle
                                ' when the latter exists, which keeps their rations in step.
                                workingC.Add_Ration_Feed(f, DefaultDMAmount)
                                If Not optC Is Nothing Then
                                    optC.Add_Ration_Feed(f, DefaultDMAmount)
                                End If

                                Dim iFeedConstraint As OptimizerFeedConstraint = FarmDB_Get_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, nFeedID)
                                ' When no stored constraint exists, a default one is created and
                                ' saved, so later loads for this group and feed find it.
                                If IsNothing(iFeedConstraint.FeedID) Then
                                    iFeedConstraint = Create_Default_Opt_Feed_Constraint(workingC.Location, workingC.Name, nFeedID, 0)
                                    FarmDB_Set_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, iFeedConstraint)
                                End If
                                workingC.Set_Feed_Constraint(iFeedConstraint)
                                If Not optC Is Nothing Then
                                    optC.Set_Feed_Constraint(iFeedConstraint)
                                End If

                                ' The recipe has gained a feed, so the totals row moves down one.
                                TotalsRow += 1

                                Dim FeedOrder As New List(Of String)
                                Me.workingC.Ration.Recipe.Formulator = My.Settings.UserID
                                ' Converting the short date string back to a date drops the time
                                ' of day.
                                Me.workingC.Ration.Recipe.DateLastEdited = CDate(Now.ToShortDateString)
                                ' The feeding-sheet order is read before the recipe is replaced
                                ' and written back afterwards, so replacing the recipe keeps the
                                ' order the user set.
                                FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(Me.workingC.Ration.Recipe.Name, FeedOrder)

                                Action__Replace_Recipe(Me.workingC.Ration.Recipe, Action_Caller.Recipe_Screen, True)

                                FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(Me.workingC.Ration.Recipe.Name, FeedOrder)

                                ' If the recipe has feeds but the total dry matter fed is zero,
                                ' the first feed's amount is edited so the ration is not left at
                                ' zero.
                                If Me.workingC.Ration.Recipe.Feeds.Count > 0 AndAlso Me.workingC.Ration.TotalDMFed = 0 Then
                                    Action__Edit_Ration_Amount(LocationName, CattleName, 0, workingC.Ration.Recipe.FeedID(0), 0, 1, True, Action_Caller.Recipe_Screen, True, True)
                                End If

                                ' Blank out the transfer button for this feed
                                If Fid = nFeedID Then
                                    With fpFeedbankFeeds.ActiveSheet
                                        .Cells(e.Row, 0).CellType = blankBtn
                                        .Cells(e.Row, 0).Locked = True
                                    End With
                                End If

                                If TypeOf (f) Is clsComposite Then
                                    SetUp_Composite_Buttons()
                                Else
                                    ' do nothing
                                End If

                            Else

                                MsgBox(RM.GetString("This mix contains no constituent feeds, so it was not added to the recipe:") & vbCrLf & vbCrLf & vbTab & GetFeedName(nFeedID), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, RM.GetString("Cannot Add Empty Mixes to Recipes"))

                            End If

                        End If

                    Else

                        ' A feed is never added twice to the AA Supp. Tool.
                        If workingC.get_Contains_AA_Supp_Feed(nFeedID) = False Then
                            ' ADD FEED to recipe and to AA Supp Feed Amount Text Boxes

                            If AA_Supp_Tool_Add_Feed(nFeedID) = "OK" Then
                                ' Blank out the transfer button for this feed
                                If Fid = nFeedID Then
                                    With fpFeedbankFeeds.ActiveSheet
                                        .Cells(e.Row, 0).CellType = blankBtn
                                        .Cells(e.Row, 0).Locked = True
                                    End With
                                End If
                            Else
                                ' do nothing - because the feed was not chosen to be added, after a message was sent to the user
                            End If

                        Else
                            ' do nothing - feed is already in AA Supp. Tool
                        End If

                    End If

                End If
            End If
        End If

    End Sub

#End Region

End Class

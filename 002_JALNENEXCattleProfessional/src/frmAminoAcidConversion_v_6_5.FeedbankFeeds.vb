' Lists feeds from the conversion feedbank database in the fpFeedbankFeeds grid and lets the user
' copy one feed's amino acid values onto a feed row in fpFeeds. Reset_Feedbank_Feeds_Spread sets
' up the empty three-column grid. Get_Feedbank_Feeds queries the database using the search text
' and the type combo, and fills one row per feed, keeping the feed's ID in the column 0 cell Tag.
' It then calls Format_Feedbank_Feeds, which sizes the columns and calls
' Set_Up_Feedbank_Feeds_Excess_Rows to pad the grid with locked blank rows that start at the row
' tagged "Last Row". The cell-click and button-click handlers read the stored IDs, either to show
' feed details or to overwrite values in the row selected in fpFeeds.
Imports GrapeCity.Spreadsheet
Imports GrapeCity.Spreadsheet.Extensions
Imports FarPoint.Win.Spread
Imports std = JALNENEX.Cattle_Class_Library
Imports stdf = JALNENEX.Cattle_Class_Library.FeedFunctions
Partial Public Class frmAminoAcidConversion_v_6_5
    Inherits System.Windows.Forms.Form

#Region "  Feedbank related Code"

    ''' <summary>
    ''' Reset runs before any other setting, so every setting the grid needs has to be made below
    ''' it; this routine can then be run again to return the grid to the same empty three-column
    ''' state.
    ''' </summary>
    Public Sub Reset_Feedbank_Feeds_Spread()

        ' One cell type instance is shared by all three columns, so no text in the grid wraps.
        Dim cell2 As New FarPoint.Win.Spread.CellType.GeneralCellType
        cell2.WordWrap = False

        fpFeedbankFeeds.Reset()

        fpFeedbankFeeds.Sheets(0).RowHeader.Visible = False
        fpFeedbankFeeds.Sheets(0).ColumnHeader.Visible = False
        fpFeedbankFeeds.Sheets(0).ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        fpFeedbankFeeds.Sheets(0).GrayAreaBackColor = Color.White

        With fpFeedbankFeeds
            .Font = My.Settings.ProgramFont
            .EditModeReplace = True
            .EditModePermanent = True
        End With
        With fpFeedbankFeeds.Sheets(0)
            .RowHeader.Visible = False
            .ColumnHeader.Visible = True

            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke
            ' Odd and even rows take their background colors from the program settings.
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .ColumnHeader.DefaultStyle.Renderer = ecr

            .GrayAreaBackColor = Color.White

            ' The grid starts with no rows, and Get_Feedbank_Feeds sets the real count. Column 0
            ' gets no header label because it holds the transfer buttons.
            .Rows.Count = 0
            .Columns.Count = 3
            .ColumnHeader.Columns(1).Label = RM.GetString("Feed Name")
            .ColumnHeader.Columns(2).Label = RM.GetString("Feed Type")

            ' The loop allows auto-sort on all three columns. The call right after it turns
            ' sorting off again for column 0, so only the name and type columns sort on a header
            ' click.
            For j As Integer = 0 To 2
                .Columns(j).ShowSortIndicator = False
                .Columns(j).AllowAutoSort = True
                .Columns(j).CellType = cell2
            Next
            .SetColumnAllowAutoSort(0, False)
            For j As Integer = 1 To 2
                .SetColumnAllowAutoSort(j, True)
            Next
        End With

        ' Always mode draws the column 0 buttons in every row, not only in the active cell.
        fpFeedbankFeeds.ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.Always
        fpFeedbankFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        fpFeedbankFeeds.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        ' The sort settings for the name and type columns are made again here, after the sheet
        ' block, so they are the last settings applied to those two columns.
        For j As Integer = 1 To 2
            fpFeedbankFeeds.Sheets(0).SetColumnAllowAutoSort(j, True)
            fpFeedbankFeeds.Sheets(0).Columns(j).AllowAutoSort = True
        Next

    End Sub

    ''' <summary>
    ''' Queries the feedbank for feeds that match the search box and the type combo, rebuilds the
    ''' grid rows, and formats them. When the first row holds a feed, it also shows that feed's
    ''' details. The search box, combo and grid stay disabled throughout, so the filter can't change
    ''' while the query is running.
    ''' </summary>
    Public Sub Get_Feedbank_Feeds()

        Dim x As Integer

        Dim First_Last_Feeds_Index As Integer

        Dim SQL As String
        Dim SQL_Params As New Generic.List(Of String)

        Dim cmd As OleDb.OleDbCommand
        Dim Feed_Record_Collection As OleDb.OleDbDataReader


        Dim Feed_Name, Source_Type, Composite, Source_ID, Mill_ID, FeedType, FeedID As String

        Dim FeedNames As New Generic.List(Of String)
        Dim Sources As New Generic.List(Of String)
        Dim SourceIDs As New Generic.List(Of String)
        Dim MillIDs As New Generic.List(Of String)
        Dim FeedTypes As New Generic.List(Of String)
        Dim FeedIDs As New Generic.List(Of String)
        Dim Feed_Notes As New Generic.List(Of String)

        Dim Feedbank_Selected As Boolean

        ' These stay disabled while the query runs and are turned back on only after formatting;
        ' an exception while reading the feeds turns them back on before it is passed on.
        txtSearchFor.Enabled = False
        cboFeedType_FeedbankFeeds.Enabled = False

        fpFeedbankFeeds.Enabled = False


        ' Index of the last filled row. It starts at -1 so that the first increment in the fill
        ' loop lands on row 0.
        First_Last_Feeds_Index = -1

        Dim Feedbank_Path, Connect_String As String
        Dim Feedbank_DB_Connect As OleDb.OleDbConnection

        Feedbank_Path = Misc_Folder_Path & "\AA Conversion.jalnenex_feedbank"
        Connect_String = DB_Provider & "Data Source=" & Feedbank_Path & ";Jet OLEDB:Database Password=" & Feedbanks_PWD
        Feedbank_DB_Connect = Nothing
        Try
            Feedbank_DB_Connect = New OleDb.OleDbConnection(Connect_String)
        Catch ex As Exception
            MsgBox("Error setting up OleDbConnection with AA Conversion feedbank.")
        End Try

        Feedbank_DB_Connect.Open()

        ' The search text is wrapped in % wildcards for LIKE, so "corn" becomes "%corn%" and
        ' matches any feed name or source ID containing it. The pattern uses the untrimmed text
        ' while the blank test below trims it, so any spaces around the text become part of the
        ' pattern.
        Dim Search_Pattern As String = "%" & txtSearchFor.Text & "%"

        ' A blank search box gives a query with no LIKE terms. The combo value chooses the type
        ' filter: "ALL" applies none, "Non-Composite" or "Non-Mix" excludes type 'Composite',
        ' "Mix" keeps only 'Composite', and any other value is bound as an exact FeedType
        ' parameter.
        If Trim(txtSearchFor.Text) = "" Then
            If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                SQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds ORDER BY SourceID"
            ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" Or CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                SQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds WHERE FeedType <> 'Composite' ORDER BY SourceID"
            ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                SQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds WHERE FeedType = 'Composite' ORDER BY SourceID"
            Else
                ' User selected FeedType that is not Misc or Composite.
                SQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " & _
                    "WHERE FeedType = ? " & _
                    "ORDER BY SourceID"
                ' The parameters are positional ? markers, so each value must be added in the same
                ' order its marker appears in the SQL text.
                SQL_Params.Add(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)))
            End If
        Else
            If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                SQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " & _
                    "WHERE ((FeedName LIKE ?) OR (SourceID LIKE ?)) " & _
                    "ORDER BY SourceID"
                SQL_Params.Add(Search_Pattern)
                SQL_Params.Add(Search_Pattern)
            ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" Or _
                  CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                SQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " & _
                    "WHERE FeedType <> 'Composite' " & _
                    " AND ((FeedName LIKE ?) OR (SourceID LIKE ?)) " & _
                    "ORDER BY SourceID"
                SQL_Params.Add(Search_Pattern)
                SQL_Params.Add(Search_Pattern)
            ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                SQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " & _
                    "WHERE FeedType = 'Composite' " & _
                    " AND ((FeedName LIKE ?) OR (SourceID LIKE ?)) " & _
                    "ORDER BY SourceID"
                SQL_Params.Add(Search_Pattern)
                SQL_Params.Add(Search_Pattern)
            Else
                ' The FeedType marker comes first in this text, so the type value is added before
                ' the two search patterns. Swapping these Adds would compare FeedType against a
                ' LIKE pattern.
                SQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " & _
                    "WHERE FeedType = ? " & _
                    " AND ((FeedName LIKE ?) " & _
                    "OR (SourceID LIKE ?)) " & _
                    "ORDER BY SourceID"
                SQL_Params.Add(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)))
                SQL_Params.Add(Search_Pattern)
                SQL_Params.Add(Search_Pattern)
            End If
        End If

        cmd = Nothing
        Feed_Record_Collection = Nothing
        Try
        cmd = New OleDb.OleDbCommand(SQL, Feedbank_DB_Connect)
        For Each Param_Value As String In SQL_Params
            ' OleDb binds parameters by position and ignores their names, which is why every
            ' parameter is simply named "?".
            cmd.Parameters.AddWithValue("?", Param_Value)
        Next

        Feed_Record_Collection = cmd.ExecuteReader

        While Feed_Record_Collection.Read
            ' These five columns are read as text; an empty (DBNull) column is read as an empty
            ' string.
            Feed_Name = Feed_Record_Collection.Item("FeedName").ToString()
            Source_Type = Feed_Record_Collection.Item("Source").ToString()
            Source_ID = Feed_Record_Collection.Item("SourceID").ToString()
            Mill_ID = Feed_Record_Collection.Item("Mill_ID").ToString()
            FeedType = Feed_Record_Collection.Item("FeedType").ToString()
            ' The ID returned here for the four key fields is what gets stored in the grid. The
            ' button handler later passes it to GetFeedName, GetSource, GetSourceID and
            ' GetMill_ID.
            FeedID = GetFeedID(Feed_Name, Source_Type, Source_ID, Mill_ID)

            FeedNames.Add(Feed_Name)
            Sources.Add(Source_Type)
            SourceIDs.Add(Source_ID)
            MillIDs.Add(Mill_ID)
            FeedTypes.Add(FeedType)
            FeedIDs.Add(FeedID)

        End While

        Catch
            ' On a failure the three controls are turned back on, and Throw passes the same
            ' exception on. The Finally block still runs before it leaves.
            txtSearchFor.Enabled = True
            cboFeedType_FeedbankFeeds.Enabled = True
            fpFeedbankFeeds.Enabled = True
            Throw
        Finally
            ' Finally runs on both the success path and the rethrow path, so the reader, command
            ' and connection are always closed. The reader is closed before the connection it
            ' reads from.
            If Feed_Record_Collection IsNot Nothing Then Feed_Record_Collection.Close()
            If cmd IsNot Nothing Then cmd.Dispose()
            Feedbank_DB_Connect.Close()
        End Try

        Feed_Record_Collection = Nothing
        cmd = Nothing

        ' Old rows are cleared before the refill, so no results from a previous search remain.
        fpFeedbankFeeds.Sheets(0).Rows.Count = 0

        If FeedNames.Count > 0 Then

            ' Set the number of rows with data to the actual needed here here.
            ' Set_Up_Feeds_Spread will add empty rows to fill the spread.
            fpFeedbankFeeds.Sheets(0).Rows.Count = FeedNames.Count

            For x = 0 To FeedNames.Count - 1

                With fpFeedbankFeeds.Sheets(0)

                    ' Check if the size needs to be expanded to add a row
                    If .Rows.Count <= First_Last_Feeds_Index + 1 Then

                        ' add enough rows to fill the screen
                        .Rows.Add(First_Last_Feeds_Index, 1)

                    End If

                    ' increment the count on the number of rows which have a feed in them
                    First_Last_Feeds_Index = First_Last_Feeds_Index + 1

                    ' Column 0 holds the transfer button. It is left unlocked so it can be
                    ' clicked, and its Tag carries the feed ID that both click handlers read.
                    .Cells(First_Last_Feeds_Index, 0).CellType = btnTransferFeed
                    .Cells(First_Last_Feeds_Index, 0).Value = False
                    .Cells(First_Last_Feeds_Index, 0).Locked = False
                    .Cells(First_Last_Feeds_Index, 0).HorizontalAlignment = CellHorizontalAlignment.Center

                    .Cells(First_Last_Feeds_Index, 0).Tag = FeedIDs(x)

                    .Cells(First_Last_Feeds_Index, 1).Value = FeedNames(x)
                    .Cells(First_Last_Feeds_Index, 1).Locked = True
                    .Cells(First_Last_Feeds_Index, 1).TextIndent = 5
                    ' Stored type 'Composite' is shown under the label "Mix", matching the combo's
                    ' "Mix" filter. Every other type is looked up by its own text.
                    If FeedTypes(x) <> "Composite" Then
                        .Cells(First_Last_Feeds_Index, 2).Value = RM.GetString(FeedTypes(x))
                    Else
                        .Cells(First_Last_Feeds_Index, 2).Value = RM.GetString("Mix")
                    End If
                    .Cells(First_Last_Feeds_Index, 2).Locked = True
                    ' Data rows get an empty tag, so only the final data row carries the "Last
                    ' Row" marker that the padding routine searches for.
                    .Rows(First_Last_Feeds_Index).Tag = ""

                End With

            Next x

            ' If any empty rows are created by the above process then they 
            ' will be at the end of the spread with a blank FeedID.
            fpFeedbankFeeds.Sheets(0).Rows(First_Last_Feeds_Index).Tag = "Last Row"

        Else

            ' With no matches, the grid keeps a single row tagged "Last Row" with an empty feed
            ' ID, and every column is locked so nothing can be edited. The empty Tag also stops
            ' the detail lookup at the end of this routine.
            With fpFeedbankFeeds.Sheets(0)
                .Rows.Count = 0
                .Rows.Count = 1
                .Rows(0).Tag = "Last Row"
                .Cells(0, 0).Tag = ""

                For k As Integer = 0 To .Columns.Count - 1
                    .Columns(k).Locked = True
                Next
            End With

        End If

        fpFeedbankFeeds.FocusRenderer = noFocus

        ' Formatting must run after the rows exist, because it aligns cells over the current row
        ' range and pads the grid after the "Last Row" marker.
        Format_Feedbank_Feeds()

        txtSearchFor.Focus()
        txtSearchFor.Enabled = True
        cboFeedType_FeedbankFeeds.Enabled = True

        fpFeedbankFeeds.Enabled = True


        ' Details are shown only when row 0's Tag holds a real ID. With five feeds this is the
        ' first feed. With an empty result the empty Tag skips the call.
        If fpFeedbankFeeds.ActiveSheet.Cells(0, 0).Tag <> "" Then
            Dim Feed_ID As String = fpFeedbankFeeds.ActiveSheet.Cells(0, 0).Tag
            ' If a feed was selected then update the info on the right
            ViewFeedInfo(Feed_ID)
        End If


    End Sub

    ''' <summary>
    ''' Aligns the cells, sets the column widths and then pads the grid with blank rows. It returns
    ''' at once, doing nothing, when the grid is narrower than 10 pixels.
    ''' </summary>
    Public Sub Format_Feedbank_Feeds()

        Dim TotalWidth, RmndrWidth As Integer

        If fpFeedbankFeeds.Width < 10 Then Exit Sub

        TotalWidth = fpFeedbankFeeds.Width

        With fpFeedbankFeeds.Sheets(0)
            .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
            ' The alignment ranges need at least one row and one column. With an empty grid they
            ' are skipped, but the column widths below are still set.
            If .Rows.Count > 0 And .Columns.Count > 0 Then
                ' Check for no rows allows initialization of columns in the constuctor
                With .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1)
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With

                .Cells(0, 0, .Rows.Count - 1, 0).HorizontalAlignment = CellHorizontalAlignment.Center         ' Add
                .Cells(0, 1, .Rows.Count - 1, 1).HorizontalAlignment = CellHorizontalAlignment.Left           ' Feed Names
                .Cells(0, 2, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
            End If

            ' Column 0 gets a fixed width of 20, and column 2 gets 105% of its preferred width, so
            ' a preferred width of 80 gives 84. Column 1, the feed names, is passed to
            ' ExtendColumn only after the other two widths are set.
            .Columns(0).Width = 20!
            RmndrWidth = TotalWidth - .Columns(0).Width

            .Columns(2).Width = 1.05 * .Columns(2).GetPreferredWidth

            RmndrWidth = RmndrWidth - .Columns(2).Width

            ExtendColumn(fpFeedbankFeeds, 1, 0, False)
        End With

        ' Padding runs last, so it works on the row count and "Last Row" tag left by
        ' Get_Feedbank_Feeds.
        Set_Up_Feedbank_Feeds_Excess_Rows()

    End Sub

    ''' <summary>
    ''' Pads the grid to NumRowsToFit rows and locks the rows from the "Last Row" marker onward. If
    ''' the grid has no rows at all, it creates nRows locked blank rows.
    ''' </summary>
    Public Sub Set_Up_Feedbank_Feeds_Excess_Rows()
        ' This routine takes the data which is put into the spread and finds the number of rows that are needed to hold the 
        ' data and so as not to leave any unused portions of the row.

        Dim nRows As Integer = NumRowsToFit(fpFeedbankFeeds)
        ' The search below leaves this as the index of the first row tagged "Last Row", or as the
        ' row count if no row has that tag. For example, five feeds in rows 0 to 4, with row 4
        ' tagged, give 4.
        Dim First_Empty_Row As Integer = 0

        ' make sure no no left over empty rows at the end of the spreadsheet
        If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then          ' there are no rows in the spreadsheet, just create what is needed
            For i As Integer = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                If Trim(fpFeedbankFeeds.ActiveSheet.Rows(i).Tag) = "Last Row" Then
                    ' Found the first empty row. This will be the first row set to locked
                    Exit For
                Else
                    First_Empty_Row = First_Empty_Row + 1
                End If
            Next

            ' Now First_Empty_Row contains the first empty row. This will be used as the index
            ' to set the Locked property.

            If First_Empty_Row < nRows Then
                ' this is the normal case

                fpFeedbankFeeds.ActiveSheet.Rows.Count = nRows         ' Add additional rows so a uniform format is achived on the screen

                ' set the cell locking states the new entries.
                ' set all the rows up to the actual number of rows in the table to false
                For i4 As Integer = First_Empty_Row To nRows - 1
                    fpFeedbankFeeds.ActiveSheet.Rows(i4).Locked = True
                Next

                ' Allow the vertical scroll bar so all the rows can be seen.
                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always

            Else
                ' only complication happens when the window is resized.
                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

            End If
        Else
            ' An empty grid is filled with nRows blank rows, all locked, so the view looks
            ' uniform.
            fpFeedbankFeeds.ActiveSheet.Rows.Count = nRows         ' Add additional rows so a uniform format is achived on the screen

            ' set the cell locking states the new entries.
            ' set all the rows up to the actual number of rows in the table to false
            For i4 As Integer = 0 To nRows - 1
                fpFeedbankFeeds.ActiveSheet.Rows(i4).Locked = True
            Next

            ' Allow the vertical scroll bar so all the rows can be seen.
            fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If

    End Sub

    ''' <summary>
    ''' Records whether this press was a right click. The CellClick handler reads the flag so that
    ''' right clicks don't change the details view.
    ''' </summary>
    Private Sub fpFeedbankFeeds_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpFeedbankFeeds.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn_Feedbank = True
        Else
            rtMouseBtn_Feedbank = False
        End If

    End Sub

    ''' <summary>
    ''' After the user confirms, copies the clicked feedbank feed's amino acid and protein fraction
    ''' values onto the row selected in fpFeeds (selRow). It also copies them onto every other
    ''' fpFeeds row that has the same feed ID.
    ''' </summary>
    Private Sub fpFeedbankFeeds_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpFeedbankFeeds.ButtonClicked

        ' A selRow below zero means no target row is chosen. The message wording depends on
        ' whether FileType is "Farm".
        If selRow < 0 Then
            Dim msg As String
            If FileType = "Farm" Then
                msg = RM.GetString("No farm feed is currently selected.") & "  " & _
                      RM.GetString("Please select one by clicking on the name and try again.")
            Else
                msg = RM.GetString("No feedbank feed is currently selected.") & "  " & _
                      RM.GetString("Please select one by clicking on the name and try again.")
            End If
            MsgBox(msg, MsgBoxStyle.Information, RM.GetString("No Feed Selected"))
            Exit Sub
        End If

        ' e.Row is the row whose button was clicked. Its Tag identifies the feedbank feed, whose
        ' full record is read from the same feedbank file that Get_Feedbank_Feeds queries.
        Dim feed_ID As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).Tag
        Dim fb_FeedName As String = GetFeedName(feed_ID)
        Dim fb_Source As String = GetSource(feed_ID)
        Dim fb_SourceID As String = GetSourceID(feed_ID)
        Dim fb_Mill_ID As String = GetMill_ID(feed_ID)
        Dim FeedbankPath As String = Misc_Folder_Path & "\AA Conversion.jalnenex_feedbank"
        Dim FBpwd As String = Feedbanks_PWD
        Dim FBfeed As std.clsFeed
        FBfeed = Get_Feed_From_Feedbank(FeedbankPath, FBpwd, fb_FeedName, fb_Source, fb_SourceID, fb_Mill_ID)

        ' The target is the row chosen earlier in fpFeeds through selRow, not the row that was
        ' just clicked.
        Dim af_FeedID As String = fpFeeds.ActiveSheet.Cells(selRow, 0).Tag
        Dim af_FeedName As String = GetFeedName(af_FeedID)
        Dim af_Source As String = GetSource(af_FeedID)
        Dim af_SourceID As String = GetSourceID(af_FeedID)
        Dim af_Mill_ID As String = GetMill_ID(af_FeedID)

        Dim msg2 As String = RM.GetString("This action will replace the current amino acid values for:") & vbNewLine & vbNewLine & vbTab & af_FeedName & vbNewLine & vbNewLine & _
                            RM.GetString("with those from the JALNENEX feed:") & vbNewLine & vbNewLine & vbTab & fb_FeedName & vbNewLine & vbNewLine & vbNewLine & _
                            RM.GetString("Do you wish to continue?")

        Dim result As MsgBoxResult = MsgBox(msg2, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Confirm Amino Acid Values Replacement"))

        ' The feedbank record is loaded before the question is asked, but Cancel returns before
        ' fpFeeds is touched, so nothing changes.
        Dim r_ind As Integer = selRow

        If result = MsgBoxResult.Cancel Then Exit Sub

        With fpFeeds.ActiveSheet
            ' Column 4 shows the matched feedbank feed's name and keeps its ID in the Tag. Column
            ' 6 becomes an unlocked clear-match button.
            .Cells(r_ind, 4).Text = GetFeedName(feed_ID)
            .Cells(r_ind, 4).Tag = feed_ID

            .Cells(r_ind, 6).CellType = btnClearMatch
            .Cells(r_ind, 6).Locked = False

            ' Columns 7 to 16 receive Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe and Trp, and
            ' columns 17 and 18 receive Prot_B1_kd and Prot_B2_kd. Each one becomes an editable
            ' AA_Cell.
            .Cells(r_ind, 7).CellType = AA_Cell
            .Cells(r_ind, 7).Value = FBfeed.Met
            .Cells(r_ind, 7).Locked = False

            .Cells(r_ind, 8).CellType = AA_Cell
            .Cells(r_ind, 8).Value = FBfeed.Lys
            .Cells(r_ind, 8).Locked = False

            .Cells(r_ind, 9).CellType = AA_Cell
            .Cells(r_ind, 9).Value = FBfeed.Arg
            .Cells(r_ind, 9).Locked = False

            .Cells(r_ind, 10).CellType = AA_Cell
            .Cells(r_ind, 10).Value = FBfeed.Thr
            .Cells(r_ind, 10).Locked = False

            .Cells(r_ind, 11).CellType = AA_Cell
            .Cells(r_ind, 11).Value = FBfeed.Leu
            .Cells(r_ind, 11).Locked = False

            .Cells(r_ind, 12).CellType = AA_Cell
            .Cells(r_ind, 12).Value = FBfeed.Ile
            .Cells(r_ind, 12).Locked = False

            .Cells(r_ind, 13).CellType = AA_Cell
            .Cells(r_ind, 13).Value = FBfeed.Val
            .Cells(r_ind, 13).Locked = False

            .Cells(r_ind, 14).CellType = AA_Cell
            .Cells(r_ind, 14).Value = FBfeed.His
            .Cells(r_ind, 14).Locked = False

            .Cells(r_ind, 15).CellType = AA_Cell
            .Cells(r_ind, 15).Value = FBfeed.Phe
            .Cells(r_ind, 15).Locked = False

            .Cells(r_ind, 16).CellType = AA_Cell
            .Cells(r_ind, 16).Value = FBfeed.Trp
            .Cells(r_ind, 16).Locked = False

            .Cells(r_ind, 17).CellType = AA_Cell
            .Cells(r_ind, 17).Value = FBfeed.Prot_B1_kd
            .Cells(r_ind, 17).Locked = False

            .Cells(r_ind, 18).CellType = AA_Cell
            .Cells(r_ind, 18).Value = FBfeed.Prot_B2_kd
            .Cells(r_ind, 18).Locked = False

            ' Prot_B3_kd is editable only when Forage is 0. For any other Forage value the cell
            ' shows "N/A" and is locked.
            If FBfeed.Forage = 0 Then
                .Cells(r_ind, 19).CellType = AA_Cell
                .Cells(r_ind, 19).Value = FBfeed.Prot_B3_kd
                .Cells(r_ind, 19).Locked = False
            Else
                .Cells(r_ind, 19).CellType = Text_Cell
                .Cells(r_ind, 19).Value = RM.GetString("N/A")
                .Cells(r_ind, 19).Locked = True
            End If
            ' The Tag always stores Prot_B3_kd as text, so the value is kept even when the cell
            ' displays "N/A".
            .Cells(r_ind, 19).Tag = CStr(FBfeed.Prot_B3_kd)

            ' Forage is stored in column 23, outside the range of columns recolored below.
            .Cells(r_ind, 23).Value = FBfeed.Forage

            ' Columns 0 to 19 of the updated row are set to black text.
            For j As Integer = 0 To 19
                .Cells(r_ind, j).ForeColor = Color.Black
            Next

            ' Any other row whose column 0 Tag equals the target's feed ID gets the same values.
            ' The target row is skipped because it was just filled, and these other rows keep
            ' their column 6 cell as it was.
            For i2 As Integer = 0 To .Rows.Count - 1
                If .Cells(i2, 0).Tag = af_FeedID AndAlso i2 <> r_ind Then

                    .Cells(i2, 4).Text = GetFeedName(feed_ID)
                    .Cells(i2, 4).Tag = feed_ID

                    .Cells(i2, 7).CellType = AA_Cell
                    .Cells(i2, 7).Value = FBfeed.Met
                    .Cells(i2, 7).Locked = False

                    .Cells(i2, 8).CellType = AA_Cell
                    .Cells(i2, 8).Value = FBfeed.Lys
                    .Cells(i2, 8).Locked = False

                    .Cells(i2, 9).CellType = AA_Cell
                    .Cells(i2, 9).Value = FBfeed.Arg
                    .Cells(i2, 9).Locked = False

                    .Cells(i2, 10).CellType = AA_Cell
                    .Cells(i2, 10).Value = FBfeed.Thr
                    .Cells(i2, 10).Locked = False

                    .Cells(i2, 11).CellType = AA_Cell
                    .Cells(i2, 11).Value = FBfeed.Leu
                    .Cells(i2, 11).Locked = False

                    .Cells(i2, 12).CellType = AA_Cell
                    .Cells(i2, 12).Value = FBfeed.Ile
                    .Cells(i2, 12).Locked = False

                    .Cells(i2, 13).CellType = AA_Cell
                    .Cells(i2, 13).Value = FBfeed.Val
                    .Cells(i2, 13).Locked = False

                    .Cells(i2, 14).CellType = AA_Cell
                    .Cells(i2, 14).Value = FBfeed.His
                    .Cells(i2, 14).Locked = False

                    .Cells(i2, 15).CellType = AA_Cell
                    .Cells(i2, 15).Value = FBfeed.Phe
                    .Cells(i2, 15).Locked = False

                    .Cells(i2, 16).CellType = AA_Cell
                    .Cells(i2, 16).Value = FBfeed.Trp
                    .Cells(i2, 16).Locked = False

                    .Cells(i2, 17).CellType = AA_Cell
                    .Cells(i2, 17).Value = FBfeed.Prot_B1_kd
                    .Cells(i2, 17).Locked = False

                    .Cells(i2, 18).CellType = AA_Cell
                    .Cells(i2, 18).Value = FBfeed.Prot_B2_kd
                    .Cells(i2, 18).Locked = False

                    If FBfeed.Forage = 0 Then
                        .Cells(i2, 19).CellType = AA_Cell
                        .Cells(i2, 19).Value = FBfeed.Prot_B3_kd
                        .Cells(i2, 19).Locked = False
                    Else
                        .Cells(i2, 19).CellType = Text_Cell
                        .Cells(i2, 19).Value = RM.GetString("N/A")
                        .Cells(i2, 19).Locked = True
                    End If
                    .Cells(i2, 19).Tag = CStr(FBfeed.Prot_B3_kd)

                    .Cells(i2, 23).Value = FBfeed.Forage

                    For j As Integer = 0 To 19
                        .Cells(i2, j).ForeColor = Color.Black
                    Next

                End If
            Next

        End With

        ' The flag is set only after a confirmed replacement, so a Cancel or a missing selection
        ' leaves it unchanged.
        Changes_Made = True

    End Sub

    ''' <summary>
    ''' Ignores right clicks and column 0 clicks, so pressing a transfer button doesn't also refresh
    ''' the details panel.
    ''' </summary>
    Private Sub fpFeedbankFeeds_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeedbankFeeds.CellClick
        ' 08/30/2017 New FP Spread event to display Feedbank feed information when row is selected.
        ' Retrieve the feed ID from the first column and call the routine to display the feed info.
        Dim Feed_ID As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).Tag

        If Not rtMouseBtn_Feedbank AndAlso e.Column <> 0 Then
            ' Pass the feed ID to the routine so the info is added to the fpFeedInfo spread on the right side
            ' of the window.
            ViewFeedInfo(Feed_ID)
        End If
    End Sub

#End Region

End Class

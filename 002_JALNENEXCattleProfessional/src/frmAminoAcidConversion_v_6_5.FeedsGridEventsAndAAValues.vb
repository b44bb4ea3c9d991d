Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmAminoAcidConversion_v_6_5
    Inherits System.Windows.Forms.Form

    Private Sub fpFeeds_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpFeeds.ButtonClicked
        selRow = e.Row : selCol = e.Column   ' Set module_level (form_level) variable values.
        Dim btnEntry As FarPoint.Win.Spread.CellType.ButtonCellType
        btnEntry = fpFeeds.Sheets(0).Cells(e.Row, e.Column).CellType
        ' Column layout used by this form: 0 holds the feed ID in its Tag, 4 the name, 6 the
        ' protein button, 7 to 16 the amino acids Met to Trp, 17 to 19 Prot_B1 to Prot_B3, 20 the
        ' parent commercial feed ID, 21 the feed type, 22 the matched flag and 23 the forage
        ' value.
        Dim FeedID As String = Trim(fpFeeds.ActiveSheet.Cells(selRow, 0).Tag)
        Dim feed_name As String = Trim(fpFeeds.ActiveSheet.Cells(selRow, 4).Text)  ' Get the Name of the selected feed.
        Dim ParentCF_ID As String = Trim(fpFeeds.ActiveSheet.Cells(selRow, 20).Text)  ' Get the selected parent commercial feed ID.
        Dim FeedType As String = Trim(fpFeeds.ActiveSheet.Cells(selRow, 21).Text)  ' Get the Type for the selected feed.
        If btnEntry.Text <> "X" Then
            If feed_name <> "" Then ' Use the feed name to find the feed in the feedbank.
                ' The flag must be set before the combo index and search text change, so their
                ' handlers return early and the feedbank grid is filled once, by the explicit call
                ' below.
                SettingUp_FeedbankFeeds = True   ' Set the feed type to the selected one and set the feed name/ ID search value equal to the selected feed name.
                cboFeedType_FeedbankFeeds.SelectedIndex = Get_FeedType_Index(FeedType)
                txtSearchFor.Text = feed_name
                Get_Feedbank_Feeds()  ' Get the feedbank feeds.
                SettingUp_FeedbankFeeds = False   ' Reset the setting up feedbank feeds flag.
            Else   ' Show all feedbank feeds of the selected feed type.
                SettingUp_FeedbankFeeds = True   ' Set the feed type to the selected one and blank out the feed name/ ID search value.
                cboFeedType_FeedbankFeeds.SelectedIndex = Get_FeedType_Index(FeedType)
                txtSearchFor.Text = ""
                Get_Feedbank_Feeds()  ' Get the feedbank feeds.
                SettingUp_FeedbankFeeds = False   ' Reset the setting up feedbank feeds flag.
            End If
            expJALNENEX_Feeds.Expanded = True   ' Open up the feedbank feed spread.
            ' Pending window messages are processed so the panel expansion is handled before the
            ' row selection is applied.
            Application.DoEvents()
            fpFeeds.ActiveSheet.ClearSelection()  ' Highlight the selected row in the feeds spread.
            fpFeeds.ActiveSheet.AddSelection(e.Row, 0, 1, fpFeeds.ActiveSheet.ColumnCount)
        Else   ' The user has asked to view the feedbank feed that has a matched feed ID.
            ' If no matching entry is found in Fds, feed stays Nothing and the row is left
            ' unchanged by the check further down.
            Dim feed As clsFeed
            If FileType = "Farm" Then
                Dim feed_index As Integer = -1
                If ParentCF_ID = "" Then ' This is a simple feed.
                    If Fds.Count > 0 Then
                        For cnt As Integer = 0 To Fds.Count - 1
                            If Fds(cnt).ID = FeedID Then feed_index = cnt : Exit For
                        Next
                    End If
                Else   ' This is a commercial feed sub-feed.
                    If Fds.Count > 0 Then
                        For cnt As Integer = 0 To Fds.Count - 1
                            If Fds(cnt).ID = ParentCF_ID Then feed_index = cnt : Exit For
                        Next
                    End If
                End If
                If feed_index >= 0 Then
                    If ParentCF_ID = "" Then ' This is a simple feed.
                        feed = FarmDB_Get_Feed(Fds(feed_index))  ' Get the farm feed.
                    Else    ' This is a commercial feed sub-feed.
                        feed = CType(FarmDB_Get_Feed(Fds(feed_index)), clsComposite).Feeds(FeedID)  ' Get the farm commercial feed composite class, and get the sub-feed if that is all that is required.
                    End If
                End If
            Else
                If ParentCF_ID = "" Then ' This is a simple feed.
                    Dim nm, src, src_id, mill_id As String
                    ' A feedbank feed is located by name, source, source ID and mill ID, each
                    ' taken from the feed ID; sub-feeds use the parent ID and are then picked out
                    ' of the composite.
                    nm = GetFeedName(FeedID) : src = GetSource(FeedID) : src_id = GetSourceID(FeedID) : mill_id = GetMill_ID(FeedID)
                    feed = Get_Feed_From_Feedbank(FilePathName, Feedbanks_PWD, nm, src, src_id, mill_id) ' Feedbank feed.
                Else    ' This is a commercial feed sub-feed.
                    Dim nm, src, src_id, mill_id As String
                    nm = GetFeedName(ParentCF_ID) : src = GetSource(ParentCF_ID) : src_id = GetSourceID(ParentCF_ID) : mill_id = GetMill_ID(ParentCF_ID)
                    feed = CType(Get_Feed_From_Feedbank(FilePathName, Feedbanks_PWD, nm, src, src_id, mill_id), clsComposite).Feeds(FeedID)  ' Feedbank commercial feed - get the sub-feed if that is all that is required.
                End If
            End If
            If Not (IsNothing(feed)) Then
                With fpFeeds.ActiveSheet
                    ' Restoring the stored values swaps the protein button to the locked empty
                    ' button; an edit in Input_Check swaps it back to the unlocked clear-match
                    ' button.
                    .Cells(selRow, 1).Text = ""
                    .Cells(selRow, 6).CellType = btnEmpty : .Cells(selRow, 6).Locked = True
                    .Cells(selRow, 7).Value = feed.Met
                    .Cells(selRow, 8).Value = feed.Lys
                    .Cells(selRow, 9).Value = feed.Arg
                    .Cells(selRow, 10).Value = feed.Thr
                    .Cells(selRow, 11).Value = feed.Leu
                    .Cells(selRow, 12).Value = feed.Ile
                    .Cells(selRow, 13).Value = feed.Val
                    .Cells(selRow, 14).Value = feed.His
                    .Cells(selRow, 15).Value = feed.Phe
                    .Cells(selRow, 16).Value = feed.Trp
                    .Cells(selRow, 17).Value = feed.Prot_B1_kd
                    .Cells(selRow, 18).Value = feed.Prot_B2_kd
                    ' Prot_B3 is editable only for non-forage feeds; forage feeds show locked N/A
                    ' text instead.
                    If feed.Forage = 0.0 Then
                        .Cells(selRow, 19).CellType = AA_Cell : .Cells(selRow, 19).Value = feed.Prot_B3_kd : .Cells(selRow, 19).Locked = False
                    Else
                        .Cells(selRow, 19).CellType = Text_Cell : .Cells(selRow, 19).Text = RM.GetString("N/A") : .Cells(selRow, 19).Locked = True
                    End If
                    ' The Tag always keeps Prot_B3, because for forage rows the cell text is N/A
                    ' and Get_Feed_AA_Values reads the Tag instead.
                    .Cells(selRow, 19).Tag = CStr(feed.Prot_B3_kd)
                    ' Black text takes the row out of Number_Of_Red_Values, which counts rows with
                    ' red in columns 7 to 19.
                    For colNum As Integer = 0 To .Columns.Count - 1   ' Set the cell fore colors.
                        .Cells(selRow, colNum).ForeColor = Color.Black
                    Next
                End With
            End If
        End If
    End Sub

    Private Sub fpFeeds_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fpFeeds.MouseDown
        ' CellClick does not report the mouse button, so it is recorded here and read and cleared
        ' in CellClick.
        If e.Button = Windows.Forms.MouseButtons.Right Then rtMouseBtn = True Else rtMouseBtn = False
    End Sub

    Private Sub fpFeeds_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeeds.CellClick
        selRow = e.Row : selCol = e.Column   ' Set module-level variables. 
        fpFeeds.ActiveSheet.ClearSelection()    ' Clear the row selection.
        If e.Column <= 1 Then
            If Not (rtMouseBtn) Then
                ' Only rows flagged as matched in column 22 and carrying a feed ID can be
                ' selected; any other click leaves selRow at -1 so no row counts as selected.
                If fpFeeds.ActiveSheet.Cells(e.Row, 22).Value = True Then
                    If fpFeeds.ActiveSheet.Cells(e.Row, 0).Tag <> "" Then
                        fpFeeds.ActiveSheet.AddSelection(e.Row, 0, 1, fpFeeds.ActiveSheet.ColumnCount) : e.Cancel = True
                    Else : selRow = -1
                    End If
                Else : selRow = -1
                End If
            Else
                ' A right click on columns 0 or 1 shows the feed ID in the context menu instead of
                ' selecting the row.
                FeedsContextMenuStrip.Visible = True
                con_tsmFeedID.Text = CStr(fpFeeds.ActiveSheet.Cells(e.Row, 0).Tag)
                con_tsmFeedID.Visible = True
            End If
            rtMouseBtn = False
        Else : selRow = -1
        End If
    End Sub

    ''' <summary>
    ''' The indexes must follow the order of the items added in SetUp_Feedbank_Feeds. An unknown
    ''' type falls through to the Integer default of 0, which selects ALL.
    ''' </summary>
    Function Get_FeedType_Index(ByVal FeedType As String) As Integer
        Select Case FeedType
            Case "ALL"
                Return 0
            Case "Additive"
                Return 1
            Case "Amino Acid"
                Return 2
            Case "Animal Protein"
                Return 3
            Case "Commercial Fat"
                Return 4
            Case "Commercial Min/Vit"
                Return 5
            Case "Commercial Protein"
                Return 6
            Case "Energy"
                Return 7
            Case "Fat"
                Return 8
            Case "Grain Type Forage"
                Return 9
            Case "Hay Crop Forage"
                Return 10
            Case "Min/Vit"
                Return 11
            Case "Plant Protein"
                Return 12
            Case "Calf Liquid Feed"
                Return 13
            Case "Tropical Energy"
                Return 14
            Case "Tropical Grain Forage"
                Return 15
            Case "Tropical Hay Crop Forage"
                Return 16
            Case "Tropical Protein"
                Return 17
        End Select
    End Function

    Dim holdVal As Object
    Private Sub fpFeeds_EditModeOn(sender As Object, e As System.EventArgs) Handles fpFeeds.EditModeOn
        holdVal = fpFeeds.ActiveSheet.ActiveCell.Value     ' Hold the old feed value, so we can check it is numeric before we write it to the database.
    End Sub

    Public Sub fpFeeds_EditModeOff(sender As Object, e As System.EventArgs) Handles fpFeeds.EditModeOff
        Dim Response As String = "OK"
        ' Both rejected paths restore the held value; only a non-CANCEL response shows its text to
        ' the user.
        Response = Input_Check(fpFeeds.ActiveSheet.ActiveCell)
        If Response <> "OK" Then    ' Then there is something worng with the input.
            If Response = "CANCEL" Then     ' Then the user did an ESC and is wants to cancel the entry.
                fpFeeds.ActiveSheet.ActiveCell.Value = holdVal
            Else ' Otherwidse the user has entered something odd and we need to tell them...
                fpFeeds.ActiveSheet.ActiveCell.Value = holdVal
                MsgBox(Response, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
            End If
        End If
        holdVal = Nothing
    End Sub

    ' This function checks the amino acid cell input. It also extends any changes allong a feed row where multiple AA value cell merges corresponding to duplicate feeds exist.
    Private Function Input_Check(AA_Value_Cell As FarPoint.Win.Spread.Cell) As String
        Dim AA_Row As Integer = AA_Value_Cell.Row.Index
        Dim AA_Column As Integer = AA_Value_Cell.Column.Index
        Dim NewValue As Object = AA_Value_Cell.Value
        Dim OldValue As Object = holdVal
        ' Check that the new value is only different from the old value if it is either numeric of a string.
        If TypeName(NewValue) = TypeName(holdVal) Then
            ' An unchanged value of the same type returns OK at once, so no colours, buttons or
            ' change flag are touched.
            If NewValue = holdVal Then Return "OK"
        ElseIf Not (IsNumeric(NewValue) And IsNumeric(OldValue)) Then
            Return "CANCEL"
        End If
        With fpFeeds.ActiveSheet
            Dim FeedID As String = CStr(.Cells(AA_Row, 0).Tag) ' Get the feed ID.
            Dim ParentCF_ID As String = .Cells(AA_Row, 20).Text  ' Get the parent commecial feed ID where appropat. This is FarmDB check only (not stored with feedbank feeds).
            Dim Met As Single = CType(NewValue, Single)
            ' An edited value is shown black, and the protein button becomes the unlocked
            ' clear-match button.
            .ActiveCell.ForeColor = Color.Black
            .Cells(AA_Row, 0).ForeColor = Color.Black
            ' ******** Reset the protein match button. *******
            .Cells(AA_Row, 6).CellType = btnClearMatch : .Cells(AA_Row, 6).Locked = False
            ' **** Make changes to matching AA values **** 
            ' * ..where matching feeds exist *
            For rowCNT As Integer = 0 To .Rows.Count - 1
                ' Every other row with the same feed ID gets the same value in the same column, so
                ' duplicate rows of one feed always hold equal values.
                If .Cells(rowCNT, 0).Tag = FeedID Then
                    If rowCNT <> AA_Row Then
                        .Cells(rowCNT, AA_Column).Value = Met
                        .Cells(rowCNT, AA_Column).ForeColor = Color.Black
                        .Cells(rowCNT, 0).ForeColor = Color.Black
                        ' Reset the protein match button.
                        .Cells(rowCNT, 6).CellType = btnClearMatch : .Cells(rowCNT, 6).Locked = False
                    End If
                End If
            Next
            Changes_Made = True   ' Set a flag to indicate that changes have been made - used to control the auto-save function.
        End With
        Return "OK"
    End Function

    ' Amino acid convrsion (or updating) if amino acid profiling is being used.
    Public Sub Update_Feed_AA_Values()
        ' Only rows whose column 0 Tag holds a feed ID are returned, so untagged rows are never
        ' written.
        Dim FeedVals As List(Of clsFeed_AA_Values) = Get_All_Feed_AA_Values()
        Dim Msg As String
        If FileType = "Farm" Then ' We have a Farm DataBase file. 
            If FeedVals.Count > 0 Then
                For cnt As Integer = 0 To FeedVals.Count - 1
                    ' An empty Comp_ID marks a simple feed; any other value routes the row to the
                    ' commercial feed sub-feed update.
                    If FeedVals(cnt).Comp_ID = "" Then
                        FarmDB_Update_Feed_Amino_Acid_Values(FeedVals(cnt))
                    Else
                        FarmDB_Update_CF_Amino_Acid_Values(FeedVals(cnt))
                    End If
                Next
            End If
        Else   ' We have a Feedbank file.
            If FeedVals.Count > 0 Then
                For cnt As Integer = 0 To FeedVals.Count - 1
                    If FeedVals(cnt).Comp_ID = "" Then
                        Feedbank_Update_Feed_Amino_Acid_Values(FilePathName, FeedVals(cnt))
                    Else
                        Feedbank_Update_CF_Amino_Acid_Values(FilePathName, FeedVals(cnt))
                    End If
                Next
            End If
            ' The next block of code changes the Version number of the ALL feedbank to 9. It is only executed if thefeedbank version number is still equal to 8.
            ' This change is needed here in case improvements have been made to the feedbank structure that does not yet have this version number (no feeds to convert in the all feedbank).
            ' -------------------------------------------------------------------------------------------------
            Dim FBversion As Integer = 0, cs As String = DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD
            Dim connection As New OleDb.OleDbConnection(cs)
            connection.Open()
            Dim SQL As String = "SELECT Feedbank_Version FROM Feedbank_Properties"
            Dim Comm As New OleDbCommand(SQL, connection)
            Try
                ' Any read failure leaves FBversion at 0, so the version update below is skipped.
                Dim Reader As OleDbDataReader = Comm.ExecuteReader
                Reader.Read()
                FBversion = Reader.Item("Feedbank_Version")
                Reader.Close()
                Comm.Dispose()
            Catch ex As Exception
                FBversion = 0
            Finally
                Comm = Nothing
            End Try
            ' Only a version of exactly 8 is raised to 9; every other value is left as it is.
            If FBversion = 8 Then
                SQL = "UPDATE Feedbank_Properties SET Feedbank_Version = 9"
                Comm = New OleDbCommand(SQL, connection)
                Try
                    Comm.ExecuteNonQuery()
                Catch ex As Exception
                    ' A failed update leaves this method here, so the file move, structure check
                    ' and completion message do not run.
                    connection.Close()
                    Throw New ApplicationException(ex.Message)
                End Try
            End If
            ' The connection is closed before the file is moved, since an open Jet database file
            ' is held by the provider.
            connection.Close() : Comm = Nothing : connection = Nothing : Application.DoEvents() : GC.Collect()
            ' ------------------------------------------------------------------------------------------------
            ' The next block moves the opened file out of the quarantine folder.
            ' -------------------------------------------------------------------------------------------------
            Dim FilePath As String = IO.Path.GetDirectoryName(FilePathName)
            Dim FileName As String = IO.Path.GetFileName(FilePathName)
            Dim newFilePathName As String = FilePathName
            ' The test is a substring match on the directory path; the file keeps its name and
            ' moves into Feedbanks_Folder_Path.
            If FilePath.Contains("Quarantined") Then
                newFilePathName = Feedbanks_Folder_Path & "\" & FileName
                Try : My.Computer.FileSystem.MoveFile(FilePathName, newFilePathName) : Catch ex As Exception : newFilePathName = FilePathName : End Try
            End If

            ' -------------------------------------------------------------------------------------------------

            Try : connection.Close() : Catch ex As Exception : End Try
            ' Now update the Feedbank_Version value for the opened file, otherwise it may not continue to load after the format change is completed.
            cs = DB_Provider & "Data Source=" & newFilePathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD
            ' The new connection uses newFilePathName, so the structure check opens the file where
            ' it now is.
            connection = New OleDb.OleDbConnection(cs)
            connection.Open()
            Confirm_And_Update_Feedbank_File_Structure(connection)
        End If
        If FileType = "Farm" Then
            Msg = RM.GetString("The amino acid and protein rate values for the feeds in this farm have been converted.")
        Else
            Msg = RM.GetString("The amino acid and protein rate values for the feeds in this feedbank have been converted.")
        End If
        MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Conversion Complete"))
    End Sub

    ''' <summary>
    ''' Counts rows, not cells: Exit For stops at the first red cell, so a visible row with red in
    ''' columns 8 and 12 adds 1. Hidden rows are not counted.
    ''' </summary>
    Public Function Number_Of_Red_Values() As Integer
        Dim ColorCount As Integer = 0
        Dim Sheet As FarPoint.Win.Spread.SheetView = fpFeeds.Sheets(0)
        If Sheet.Rows.Count > 0 Then
            For rowCnt As Integer = 0 To Sheet.Rows.Count - 1
                If Sheet.Rows(rowCnt).Visible Then
                    For colNum As Integer = 7 To 19
                        If Sheet.Cells(rowCnt, colNum).ForeColor = Color.Red Then
                            ColorCount += 1 : Exit For
                        End If
                    Next
                End If
            Next
        End If
        Sheet = Nothing
        Return ColorCount
    End Function

    Public Function Get_All_Feed_AA_Values() As List(Of clsFeed_AA_Values)
        Dim AA_Values As New List(Of clsFeed_AA_Values)
        Dim Sheet As FarPoint.Win.Spread.SheetView = fpFeeds.Sheets(0)
        If Sheet.Rows.Count > 0 Then
            For rowCnt As Integer = 0 To Sheet.Rows.Count - 1
                If Sheet.Cells(rowCnt, 0).Tag <> "" Then
                    AA_Values.Add(Get_Feed_AA_Values(rowCnt))
                End If
            Next
        End If
        Sheet = Nothing
        Return AA_Values
    End Function

    Public Function Get_Feed_AA_Values(ByVal Row As Integer) As clsFeed_AA_Values
        With fpFeeds.Sheets(0)
            Dim ID As String = CStr(.Cells(Row, 0).Tag)
            ' The name comes from the cell Tag, while fpFeeds_ButtonClicked reads the cell Text.
            Dim Name As String = CStr(.Cells(Row, 4).Tag)
            Dim ParentCF_ID As String = ""
            Dim edited As Boolean = False
            If .Cells(Row, 20).Text <> "" Then
                ParentCF_ID = .Cells(Row, 20).Text
            End If
            Dim Type As String
            If .Cells(Row, 21).Text <> "" Then
                Type = .Cells(Row, 21).Text
            Else
                Type = "ALL"
            End If
            Dim FeedMatched As Boolean
            ' A blank column 22 leaves FeedMatched False.
            If .Cells(Row, 22).Text <> "" Then
                FeedMatched = CType(.Cells(Row, 22).Value, Boolean)
            End If
            If Not (.Rows(Row).Visible) Then edited = True ' Tag edited feeds for write on save.
            Dim Forage As Single = CSng(.Cells(Row, 23).Value)   ' Set the forage value.
            Dim Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Prot_B1, Prot_B2, Prot_B3 As Single
            Met = CSng(.Cells(Row, 7).Value) : Lys = CSng(.Cells(Row, 8).Value) : Arg = CSng(.Cells(Row, 9).Value) : Thr = CSng(.Cells(Row, 10).Value)
            Leu = CSng(.Cells(Row, 11).Value) : Ile = CSng(.Cells(Row, 12).Value) : Val = CSng(.Cells(Row, 13).Value) : His = CSng(.Cells(Row, 14).Value)
            Phe = CSng(.Cells(Row, 15).Value) : Trp = CSng(.Cells(Row, 16).Value) : Prot_B1 = CSng(.Cells(Row, 17).Value) : Prot_B2 = CSng(.Cells(Row, 18).Value)
            Try
                ' Forage rows hold N/A text, so their Prot_B3 comes from the Tag; if either
                ' conversion fails Prot_B3 becomes 0.
                If Forage = 0.0 Then Prot_B3 = CSng(.Cells(Row, 19).Value) Else Prot_B3 = CSng(.Cells(Row, 19).Tag)
            Catch ex As Exception : Prot_B3 = 0.0
            End Try
            Return New clsFeed_AA_Values(ID, Name, ParentCF_ID, edited, FeedMatched, Type, Forage, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Prot_B1, Prot_B2, Prot_B3)
        End With
    End Function

    Public Sub SetUp_Feedbank_Feeds()
        SettingUp_FeedbankFeeds = True   ' Set a flag to indicate that we are setting up feedbank feeds.
        fpFeedbankFeeds.InterfaceRenderer = ei
        Reset_Feedbank_Feeds_Spread()    ' Set up a blank feedbank feeds spread.
        txtSearchFor.Text = ""           ' Blank the search text box.
        ' The order of these items must match the indexes returned by Get_FeedType_Index.
        With cboFeedType_FeedbankFeeds.Items
            .Clear()                     ' Set up the feedbank feeds combo box.
            .Add(RM.GetString("ALL"))
            .Add(RM.GetString("Additive"))
            .Add(RM.GetString("Amino Acid"))
            .Add(RM.GetString("Animal Protein"))
            .Add(RM.GetString("Commercial Fat"))
            .Add(RM.GetString("Commercial Min/Vit"))
            .Add(RM.GetString("Commercial Protein"))
            .Add(RM.GetString("Energy"))
            .Add(RM.GetString("Fat"))
            .Add(RM.GetString("Grain Type Forage"))
            .Add(RM.GetString("Hay Crop Forage"))
            .Add(RM.GetString("Min/Vit"))
            .Add(RM.GetString("Plant Protein"))
            .Add(RM.GetString("Calf Liquid Feed"))
            .Add(RM.GetString("Tropical Energy"))
            .Add(RM.GetString("Tropical Grain Forage"))
            .Add(RM.GetString("Tropical Hay Crop Forage"))
            .Add(RM.GetString("Tropical Protein"))
        End With
        ' Setting the index raises SelectedIndexChanged, which returns early while the flag is
        ' set; the grid is filled by the call below.
        cboFeedType_FeedbankFeeds.SelectedIndex = 0
        lblSearchFor.Text = RM.GetString("Search For") : lblFeedType_Search.Text = RM.GetString("Feed Type")
        lblFeedType_Search.ForeColor = Color.Black : lblSearchFor.ForeColor = Color.Black
        Get_Feedbank_Feeds()             ' Populate the feedbank feeds spread.
        SettingUp_FeedbankFeeds = False  ' Set a flag to indicate that we have finished setting up feedbank feeds.
    End Sub

    Private Sub cboFeedType_FeedbankFeeds_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboFeedType_FeedbankFeeds.SelectedIndexChanged
        ' While the grid is being set up in code, changing the index must not start a second fill.
        If SettingUp_FeedbankFeeds = True Then Exit Sub
        Get_Feedbank_Feeds() : Exit Sub
    End Sub

    Private Sub txtSearchFor_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSearchFor.KeyDown
        If SettingUp_FeedbankFeeds Then Exit Sub
        ' A search runs only on the Return key, not on every keystroke.
        If e.KeyCode = Keys.Return Then
            Get_Feedbank_Feeds()
        End If
    End Sub


End Class

' Finds, lays out and edits rows of the expanded feeds grid (fpFeeds_Expanded), where each row is
' identified by the text in columns 3 to 6: name, source, source ID and mill ID. The setup and
' update routines search the active sheet for the row whose four cells match a feed or composite,
' then either fill that row through the row-index overload or write a value into the column whose
' Tag names the variable. Format_Feeds_Expanded_Grid reads the shared FeedIDs list to decide how
' many identifying columns must be shown and sizes every column from its longest text.
' SetUp_Feeds_Expanded_Excess_Rows pads the grid with blank locked rows so it fills the visible
' area. The button handler deletes a feed, unlocks and edits it, or opens an analysis report; when
' unlocking, it keeps FeedIDs and Feeds_Expanded_Feeds aligned by index.
Imports JALNENEX.Cattle_Class_Library.clsComposite
Imports JALNENEX.Cattle_Class_Library.clsFeed
Imports DevComponents.DotNetBar2
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library

Partial Class frmFarmFeeds
    Inherits System.Windows.Forms.Form


#Region "Set Up"
    ' Sub to set up the current row.
    Public Sub SetUp_Feeds_Expanded_Row(Fd As clsFeed, Optional ByVal Locked As Boolean = False)

#If DebugMode = 1 Then
        ' In debug builds the method name is appended to the MFM_s trace string, so the trace
        ' records the order of calls.
        MFM_s += "SetUp_Feeds_Expanded_Row*"
#End If

        ' FoundRow starts False and rowNum starts at -1, so a feed with no matching row leaves the
        ' grid untouched.
        Dim FoundRow As Boolean
        Dim Name As String = Fd.Name
        Dim Source As String = Fd.Source
        Dim sourceID As String = Fd.SourceID
        Dim Mill_ID As String = Fd.Mill_ID
        Dim rowNum As Integer = -1

        With fpFeeds_Expanded.ActiveSheet

            If .Rows.Count > 0 Then
                For row As Integer = 0 To .Rows.Count - 1
                    ' A row matches only when all four identifying cells equal the feed's values
                    ' exactly, and the first match ends the search.
                    If Name = .Cells(row, 3).Text And Source = .Cells(row, 4).Text And sourceID = .Cells(row, 5).Text And Mill_ID = .Cells(row, 6).Text Then
                        FoundRow = True
                        rowNum = row
                        Exit For
                    End If
                Next
            End If

            If FoundRow Then
                ' The row-index overload fills the row, and the Locked flag is passed through
                ' unchanged.
                SetUp_Feeds_Expanded_Row(rowNum, Fd, Locked)
            End If

        End With

    End Sub

    Public Sub SetUp_Feeds_Expanded_Row(Comp As clsComposite, Optional ByVal Locked As Boolean = False)

#If DebugMode = 1 Then
        MFM_s += "SetUp_Feeds_Expanded_Row*"
#End If

        Dim FoundRow As Boolean
        Dim Name As String = Comp.Name
        Dim Source As String = Comp.Source
        Dim sourceID As String = Comp.SourceID
        Dim Mill_ID As String = Comp.Mill_ID
        Dim RowNum As Integer = -1

        With fpFeeds_Expanded.ActiveSheet

            If .Rows.Count > 0 Then
                For Row As Integer = 0 To .Rows.Count - 1
                    ' Uses the same four-cell match as the clsFeed overload, taking the keys from
                    ' the composite instead.
                    If Name = .Cells(Row, 3).Text And Source = .Cells(Row, 4).Text And sourceID = .Cells(Row, 5).Text And Mill_ID = .Cells(Row, 6).Text Then
                        FoundRow = True
                        RowNum = Row
                        Exit For
                    End If
                Next
            End If

            If FoundRow Then
                SetUp_Feeds_Expanded_Row(RowNum, Comp, Locked)
            End If

        End With

    End Sub

    Public Sub SetUp_Feeds_Expanded_Row(Fd As Object, Optional ByVal Locked As Boolean = False)

#If DebugMode = 1 Then
        MFM_s += "SetUp_Feeds_Expanded_Row*"
#End If

        ' Only called when the caller holds the item as Object. Items that are neither clsFeed nor
        ' clsComposite are ignored without error.
        If TypeOf Fd Is clsFeed Then
            SetUp_Feeds_Expanded_Row(DirectCast(Fd, clsFeed), Locked)
        ElseIf TypeOf Fd Is clsComposite Then
            SetUp_Feeds_Expanded_Row(DirectCast(Fd, clsComposite), Locked)
        End If

    End Sub

    Public Sub Format_Feeds_Expanded_Grid()

#If DebugMode = 1 Then
        MFM_s += "Format_Feeds_Expanded_Grid*"
#End If

        ' Set up local variables.
        Dim FeedNames, Sources, SourceIDs, Name_List As New List(Of String)
        Dim ShowSrc, ShowSrcID, ShowFullID As Boolean

        ' With no feeds on the grid, every identifying column beyond the name is hidden.
        If FeedIDs.Count > 0 Then
            ' Get arrays of Names, Sources, SourceIDs of constituent feeds.
            Dim FdName, FdSrc, FdSrcID As String
            Dim Feed_Total As Integer = FeedIDs.Count - 1
            For i As Integer = 0 To Feed_Total
                FdName = mod_Main.GetFeedName(FeedIDs(i))
                FdSrc = GetSource(FeedIDs(i))
                FdSrcID = GetSourceID(FeedIDs(i))
                FeedNames.Add(mod_Main.GetFeedName(FeedIDs(i)))
                Sources.Add(FdSrc)
                SourceIDs.Add(FdSrcID)
                If Not Name_List.Contains(FdName) Then Name_List.Add(FdName)
            Next

            ' Determine whether to show Source and Mill_IDs.
            If Name_List.Count = FeedNames.Count Then
                ShowSrc = False
                ShowSrcID = False
                ShowFullID = False
            Else
                ShowSrc = True
                Dim Names_And_Sources As New List(Of String), NameSrc_List As New List(Of String)
                For i As Integer = 0 To FeedIDs.Count() - 1
                    Dim NameSrc As String = FeedNames(i) & "-" & Sources(i)
                    Names_And_Sources.Add(NameSrc)
                    If Not NameSrc_List.Contains(NameSrc) Then NameSrc_List.Add(NameSrc)
                Next
                If NameSrc_List.Count = Names_And_Sources.Count() Then
                    ShowSrcID = False
                    ShowFullID = False
                Else
                    ShowSrcID = True
                    Dim Full_ID_List As New List(Of String), All_Full_IDs As New List(Of String)
                    For i As Integer = 0 To FeedIDs.Count() - 1
                        ' The key joins name, source and source ID. Full IDs are shown only when
                        ' even this key repeats.
                        Dim NameSrcMillID As String = FeedNames(i) & "-" & Sources(i) & SourceIDs(i)
                        All_Full_IDs.Add(NameSrcMillID)
                        If Not Full_ID_List.Contains(NameSrcMillID) Then Full_ID_List.Add(NameSrcMillID)
                    Next
                    If Full_ID_List.Count = All_Full_IDs.Count Then
                        ShowFullID = False
                    Else
                        ShowFullID = True
                    End If
                End If
            End If
            ' This setting forces all three columns visible, whatever the uniqueness checks found.
            If My.Settings.Feeds_Show_Complete_Feed_ID() Then
                ShowSrc = True
                ShowSrcID = True
                ShowFullID = True
            End If
        Else
            ShowSrc = False
            ShowSrcID = False
            ShowFullID = False
        End If

        ' Show or hide the necessary columns.
        If Not ShowSrc Then
            fpFeeds_Expanded.Sheets(0).Columns(4).Visible = False
            fpFeeds_Expanded.Sheets(0).Columns(5).Visible = False
            fpFeeds_Expanded.Sheets(0).Columns(6).Visible = False
        Else
            fpFeeds_Expanded.Sheets(0).Columns(4).Visible = True
            If Not ShowSrcID Then
                fpFeeds_Expanded.Sheets(0).Columns(5).Visible = False
                fpFeeds_Expanded.Sheets(0).Columns(6).Visible = False
            Else
                fpFeeds_Expanded.Sheets(0).Columns(5).Visible = True
                If Not ShowFullID Then
                    fpFeeds_Expanded.Sheets(0).Columns(6).Visible = False
                Else
                    fpFeeds_Expanded.Sheets(0).Columns(6).Visible = True
                End If
            End If
        End If

        With fpFeeds_Expanded.ActiveSheet

            ' Set Checkbox column widths.
            .Columns(0).Width = 25.0
            .Columns(1).Width = 35.0
            .AlternatingRows(0).BackColor = My.Settings.EvenRowColor
            .AlternatingRows(1).BackColor = My.Settings.OddRowColor

            ' The first three entries hold the widths of columns 0 to 2, so ColWidths(col) matches
            ' the column index from 3 onward.
            Dim ColWidths As New List(Of Integer)
            ColWidths.Add(25)
            ColWidths.Add(35)
            ColWidths.Add(35)

            ' Set Name and Source column widths
            For col As Integer = 3 To .Columns.Count - 1

                ' Get max length of all the values in the current column.
                ColWidths.Add(.Columns(col).Label.Length)
                For row As Integer = 0 To .Rows.Count - 1
                    ' The width is based on the longest text among the header label and every
                    ' cell, including the single-space text of blank padding rows.
                    ColWidths(col) = Math.Max(.Cells(row, col).Text.Length, ColWidths(col))
                Next

                ' Now set the column width based on this max length.
                ' If the max length is less than 6, custom multiplier of 2.0 is used; otherwise, 1.2 is used.
                Dim Mult As Single
                ' Worked example with font size 8: a maximum length of 4 gives 2.0 × 4 × 8 = 64,
                ' and a length of 10 gives 1.2 × 10 × 8 = 96. The larger of that value and the
                ' scaled preferred width is used.
                If ColWidths(col) < 6 Then
                    Mult = 2.0
                Else
                    Mult = 1.2
                End If
                .Columns(col).Width = Math.Max(CInt(Mult * ColWidths(col) * fpFeeds_Expanded.Font.Size), CInt(Mult * .Columns(col).GetPreferredWidth))
                ' The name column is left-aligned and all other measured columns are centered.
                If col = 3 Then
                    .Columns(col).HorizontalAlignment = CellHorizontalAlignment.Left
                Else
                    .Columns(col).HorizontalAlignment = CellHorizontalAlignment.Center
                End If
            Next
        End With

    End Sub

    Public Sub SetUp_Blank_Feeds_Expanded_Row(ByVal Row As Integer)

#If DebugMode = 1 Then
        MFM_s += "SetUp_Blank_Feeds_Expanded_Row*"
#End If

        Dim tmpTextCellType As New TextCellType

        With fpFeeds_Expanded.ActiveSheet

            ' First add a row is necessary
            If .Rows.Count - 1 < Row Then .Rows.Count = Row + 1

            For col As Integer = 0 To .Columns.Count - 1
                ' One TextCellType instance is shared by every cell in the row. The text is a
                ' single space, which Trim turns into an empty string, so the excess-row scan
                ' treats these rows as blank.
                .Cells(Row, col).CellType = tmpTextCellType
                .Cells(Row, col).Text = " "
                .Cells(Row, col).Locked = True
            Next
        End With

    End Sub

    Public Sub SetUp_Feeds_Expanded_Excess_Rows()

#If DebugMode = 1 Then
        MFM_s += "SetUp_Feeds_Expanded_Excess_Rows*"
#End If

        ' numrows is the number of rows that fit in the grid's visible area, as computed by
        ' AppearanceFunctions.
        Dim numrows As Integer = AppearanceFunctions.NumRowsToFit(fpFeeds_Expanded)
        If fpFeeds_Expanded.ActiveSheet.Rows.Count > 0 Then
            Dim i As Integer = 0
            ' Counts leading rows with a non-blank name and stops at the first blank name, so i is
            ' the number of filled rows when data rows come before padding rows.
            While i < fpFeeds_Expanded.ActiveSheet.Rows.Count
                If Trim(fpFeeds_Expanded.ActiveSheet.Cells(i, 3).Text) = "" Then
                    Exit While
                Else
                    i += 1
                End If
            End While
            ' Worked example: 5 filled rows and room for 12 sets the row count to 12, blanks rows
            ' 5 to 11 and hides the scrollbar. When i reaches numrows, the row count is left as it
            ' is.
            If i < numrows Then
                ' If Number of rows is less than numrows, add enough blank rows to get it to numrows.
                fpFeeds_Expanded.ActiveSheet.Rows.Count = numrows
                For j As Integer = i To numrows - 1
                    SetUp_Blank_Feeds_Expanded_Row(j)
                Next
                fpFeeds_Expanded.VerticalScrollBarPolicy = ScrollBarPolicy.Never
            Else
                ' If Number of rows is at least as many as numrows, set scroll mode to smart.
                fpFeeds_Expanded.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' Add blank rows if necessary to avoid scrolling.
            fpFeeds_Expanded.ActiveSheet.Rows.Count = numrows
            For j As Integer = 0 To numrows - 1
                SetUp_Blank_Feeds_Expanded_Row(j)
            Next
            fpFeeds_Expanded.VerticalScrollBarPolicy = ScrollBarPolicy.Never
        End If

    End Sub
#End Region

#Region "Feed Editing"
    Public Sub Update_Feeds_Expanded_Value(Name As String, Source As String, SourceID As String, Mill_ID As String, Variable As String, Value As Object)
        ' Finds the row that corresponds to the given feed/composite, and updates the appropriate cell on the appropriate sheet(s).
#If DebugMode = 1 Then
        MFM_s += "Update_Feeds_Expanded_Value*"
#End If

        Dim FoundRow As Boolean
        Dim rowNum As Integer = -1
        With fpFeeds_Expanded.ActiveSheet
            If .Rows.Count > 0 Then
                For row As Integer = 0 To .Rows.Count - 1
                    ' The row is located on the active sheet and that index is then used on every
                    ' sheet, so all sheets must keep the same row order.
                    If Name = .Cells(row, 3).Text And Source = .Cells(row, 4).Text And SourceID = .Cells(row, 5).Text And Mill_ID = .Cells(row, 6).Text Then
                        FoundRow = True
                        rowNum = row
                        Exit For
                    End If
                Next
            End If
        End With

        With fpFeeds_Expanded
            If FoundRow Then
                For i As Integer = 0 To .Sheets.Count - 1
                    For j As Integer = 0 To .Sheets(i).Columns.Count - 1
                        ' Only the first column whose Tag equals Variable is written on each
                        ' sheet. Sheets with no such column are skipped, and nothing is written
                        ' when no row matched.
                        If CStr(.Sheets(i).Columns(j).Tag) = Variable Then
                            .Sheets(i).Cells(rowNum, j).Value = Value
                            Exit For
                        End If
                    Next
                Next
            End If
        End With
    End Sub

    Public Sub Update_Composites_With_This_Constituent_Feed(ByVal FeedID As String)

#If DebugMode = 1 Then
        MFM_s += "Update_Composites_With_This_Constituent_Feed*"
#End If

        ' Returns the IDs of composites that contain FeedID, read through the Sim_CN connection.
        Dim CompIDs As List(Of String) = mod_Farm_DB_Functions.FarmDB_Get_CompIDs_That_Contain(FeedID, Sim_CN)

        Dim CompositeIDs As New List(Of clsComposite)
        If CompIDs.Count > 0 Then
            For i As Integer = 0 To CompIDs.Count - 1
                Dim ID As String = CompIDs(i)
                With Farm(ID)
                    ' Only entries flagged IsComposite are reloaded. Each is rebuilt from the
                    ' stored fields of its Farm entry, so the refreshed row reflects the current
                    ' data.
                    If .IsComposite Then CompositeIDs.Add(mod_Farm_DB_Functions.FarmDB_Get_Composite(.Name, .Source, .SourceID, .Mill_ID, .PWD, .Unlockable, .WorkingPrice, .IWP, .Display_Formula, .LastUpdateDate, .LastEditedBy, .Price_LastUpdateDate, .InventoryAmount, .InventoryDays, .ShrinkPercentage, .MinPercentageUsed, .Notes, .TAG_ID, .Alt_ID_1, .Alt_ID_2, .Alt_ID_3, .Alt_ID_4, Sim_CN))
                End With
            Next
        End If

        If CompositeIDs.Count > 0 Then
            For i As Integer = 0 To CompositeIDs.Count - 1
                ' The simple view refreshes a row by ID, while the expanded view locates the row
                ' by its four identifying cells.
                If My.Settings.FarmFeeds_View_Option_Simple Then
                    SetUp_Feeds_Simple_Row(CompositeIDs(i).ID)
                Else
                    SetUp_Feeds_Expanded_Row(CompositeIDs(i))
                End If
            Next
        End If

    End Sub
#End Region

    Private Overloads Sub fpFeeds_Expanded_ActiveSheetChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fpFeeds_Expanded.ActiveSheetChanged

#If DebugMode = 1 Then
        MFM_s += "fpFeeds_Expanded_ActiveSheetChanged*"
#End If

        ' The SettingUp flag stops the tab from being rebuilt while sheets are being changed by
        ' code during setup.
        If Not SettingUp Then SetUp_Feeds_Expanded_Tab()
    End Sub

    Private Overloads Sub fpFeeds_Expanded_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles fpFeeds_Expanded.ButtonClicked

#If DebugMode = 1 Then
        MFM_s += "fpFeeds_Expanded_ButtonClicked*"
#End If

        ' Treats the clicked cell as a button cell. Its text chooses the action: "X" deletes the
        ' feed, the localized "Edit" edits it, and any other text opens an analysis report.
        Dim b As ButtonCellType = CType(fpFeeds_Expanded.ActiveSheet.Cells(e.Row, e.Column).CellType, ButtonCellType)
        Dim Row As Integer = e.Row
        ' The row Tag holds the feed ID, and the four identifying parts are read from that ID
        ' rather than from the grid cells.
        Dim ID As String = CStr(fpFeeds_Expanded.ActiveSheet.Rows(Row).Tag)
        Dim Name As String = GetFeedName(ID)
        Dim Source As String = GetSource(ID)
        Dim SourceID As String = GetSourceID(ID)
        Dim Mill_ID As String = GetMill_ID(ID)
        If b.Text = "X" Then
            Delete_Feed(GetFeedID(Name, Source, SourceID, Mill_ID))
        ElseIf b.Text = RM.GetString("Edit") Then
            ' The water-source refusal and the password check apply only to feeds with a non-empty
            ' PWD.
            If Not Farm(ID).PWD = "" Then
                If SourceID = "WATER" Then
                    MsgBox(RM.GetString("Water Sources cannot be edited here.") & "  " & RM.GetString("Please go to the Water Sources screen to edit it."), MsgBoxStyle.Information, RM.GetString("Cannot Edit Water Source"))
                    Exit Sub
                Else
                    If Farm(ID).Locked Then

                        Dim PwdVerified As Boolean = False

                        ' Repeats until the hash of the entered password equals the stored PWD.
                        ' EnteredPwd is cleared before each dialog and read after it closes, and
                        ' an entry of CANCEL in any letter case leaves the handler without
                        ' editing.
                        Do While Not PwdVerified
                            EnteredPwd = ""

                            dlgIP = New frmInputPassword("Feed Password")

                            dlgIP.ShowDialog()

                            If GetFeedPasswordHash(EnteredPwd) = Farm(ID).PWD Then
                                PwdVerified = True
                            Else
                                If EnteredPwd.ToUpper.Equals("CANCEL") Then
                                    EnteredPwd = ""
                                    Exit Sub
                                Else
                                    MsgBox(RM.GetString("The feed password you entered is incorrect.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Incorrect Password"))
                                    EnteredPwd = ""
                                    PwdVerified = False
                                End If
                            End If
                        Loop

                        ' Cleared after a successful check so the next prompt starts with an empty
                        ' value.
                        EnteredPwd = ""

                    End If
                End If
            End If
            ' A feed whose Source differs from UserID must first be unlocked, which renames its
            ' source to the user's ID.
            If Not Source = UserID Then
                Dim NewSource As String = My.Settings.UserID
                ' If the farm already holds this feed under the user's source, the rename would
                ' produce a duplicate ID, so editing stops here.
                If Farm.FeedIDs.Contains(GetFeedID(Name, NewSource, SourceID, Mill_ID)) Then
                    MsgBox(RM.GetString("UnlockedVersionOnFarm"), MsgBoxStyle.Information, RM.GetString("Cannot Edit Feed"))
                    Exit Sub
                End If
                If My.Settings.ConfirmFeedUnlocking Then
                    ' Choosing Cancel exits before anything is renamed. When ConfirmFeedUnlocking
                    ' is off, no question is asked.
                    If MsgBox(RM.GetString("This feed must be unlocked before it can be edited, which will irrevocably set its Source to your User-ID.") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?"), MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Confirm Feed Unlocking")) = MsgBoxResult.Cancel Then Exit Sub
                End If
                Action__Rename_Feed("Farm", Name, Source, SourceID, Mill_ID, Name, NewSource, SourceID, Mill_ID, Action_Caller.Farm_Feeds_Screen, True, True)
                ' The Source cell on the first sheet is updated in place and the row header cell
                ' type is cleared, without rebuilding the row.
                fpFeeds_Expanded.Sheets(0).Cells(e.Row, 4).Value = UserID
                fpFeeds_Expanded.Sheets(0).RowHeader.Rows(e.Row).CellType = Nothing
                Dim OldID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
                Dim NewID As String = GetFeedID(Name, NewSource, SourceID, Mill_ID)
                Dim IDIndex As Integer = -1
                ' Finds the old ID's position in FeedIDs. Inserting the new ID after it and then
                ' removing the old one keeps the feed at the same index, so Feeds_Expanded_Feeds,
                ' indexed the same way, still lines up.
                For i As Integer = 0 To FeedIDs.Count() - 1
                    If Not FeedIDs(i) = OldID Then Continue For
                    IDIndex = i
                    Exit For
                Next
                If Not IDIndex = -1 Then
                    FeedIDs.Insert(IDIndex + 1, NewID)
                    FeedIDs.RemoveAt(IDIndex)
                    ' The object at that index gets the new source only if its ID still equals the
                    ' old ID.
                    If TypeOf Feeds_Expanded_Feeds(IDIndex) Is clsFeed Then
                        If DirectCast(Feeds_Expanded_Feeds(IDIndex), clsFeed).ID = OldID Then
                            DirectCast(Feeds_Expanded_Feeds(IDIndex), clsFeed).Source = NewSource
                        End If
                    Else
                        If DirectCast(Feeds_Expanded_Feeds(IDIndex), clsComposite).ID = OldID Then
                            DirectCast(Feeds_Expanded_Feeds(IDIndex), clsComposite).Source = NewSource
                        End If
                    End If
                End If
                ' Reformatted because the changed source can alter which identifying columns are
                ' needed.
                Format_Feeds_Expanded_Grid()
                SetUp_Copy_Delete_Calculate_Buttons(FeedIDs)
                ' Updating Source makes the ID rebuilt below point to the renamed feed.
                Source = NewSource
            End If
            ID = GetFeedID(Name, Source, SourceID, Mill_ID)
            ' Plain feeds open the edit dialog, while composites are edited on the mixes screen.
            If Not Farm(ID).IsComposite Then
                EditFeedForm = New frmEditFeed : EditFeedForm.SetUp("Farm", ID) : EditFeedForm.ShowDialog()
                ' curScreen is set back to "Farm Feeds" after the edit dialog closes.
                curScreen = "Farm Feeds"
            Else
                Show_Mixes_Screen(ID)
            End If

            SetUp_Feed_Notes()
        Else
            Dim tmpFdID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
            ' An empty ID opens no report.
            If Not tmpFdID = "" Then
                If Not Farm(tmpFdID).IsComposite Then
                    dlgFA_Report = New frmFeedAnalysisReport
                    dlgFA_Report.Feed = mod_Farm_DB_Functions.FarmDB_Get_Singleton_Feed(Farm(tmpFdID), Nothing)
                    dlgFA_Report.Doc = Doc
                    dlgFA_Report.ppdFeedAnalysis = ppdFeedAnalysis
                    dlgFA_Report.SetUp()
                    dlgFA_Report.ShowDialog()
                Else
                    ' Composite reports use their own dialog. The shared print preview then has
                    ' its outline hidden and is brought to the front.
                    dlgCA_Report = New frmCompositeAnalysisReport(mod_Farm_DB_Functions.FarmDB_Get_Composite(Farm(tmpFdID), Nothing))
                    dlgCA_Report.SetUp()
                    dlgCA_Report.ShowDialog()
                    ppdFeedAnalysis.PreviewOutlineView.Visible = False
                    ppdFeedAnalysis.BringToFront()
                End If
            End If
        End If
        ' Processes pending window messages before the handler returns, so the grid repaints after
        ' the dialogs close.
        Application.DoEvents()

    End Sub

End Class
